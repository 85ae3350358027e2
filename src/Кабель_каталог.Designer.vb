Partial Class Кабель_каталог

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

    ''' <summary>Creates a control of the form, names it and places it on its parent.</summary>
    Private Shared Function Поместить(Of T As Control)(ByVal c As T, ByVal name As String, ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, Optional ByVal text As String = Nothing) As T
        c.Name = name
        c.Location = New System.Drawing.Point(x, y)
        c.Width = w
        If text IsNot Nothing Then c.Text = text
        If TypeOf c Is Label Then DirectCast(CObj(c), Label).AutoSize = True
        parent.Controls.Add(c)
        Return c
    End Function

    ' Page 4: the cable-line catalogue. The list (filters and DataGridView1) sits in
    ' SplitContainer1.Panel1; opening a position collapses it and shows SplitContainer2.Panel2 with
    ' its card (DataGridView2, dimensions, variants, pairs). Page 5 holds the second catalogue's
    ' list (SplitContainer10) and card (SplitContainer20).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem("Добавить строку") With {.Name = "ToolStripMenuItem2"}
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem("Удалить строку") With {.Name = "ToolStripMenuItem3"}
        Me.ContextMenuStrip3.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem("Добавить строку") With {.Name = "ToolStripMenuItem1"}
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem("Удалить строку") With {.Name = "ToolStripMenuItem4"}
        Me.ContextMenuStrip4.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem4})

        Me.TabControl1 = New TabControl() With {.Name = "TabControl1", .Dock = DockStyle.Fill}
        Me.TabPage4 = New TabPage("Каталог для КЛ") With {.Name = "TabPage4"}
        Me.TabPage5 = New TabPage("Каталог") With {.Name = "TabPage5"}
        Me.TabControl1.TabPages.AddRange(New TabPage() {Me.TabPage4, Me.TabPage5})

        ' Page 4
        Me.ToolStrip1 = New ToolStrip() With {.Name = "ToolStrip1"}
        ' No routine of the class adds a position to this catalogue or saves one: the add and save
        ' buttons stay out of the strip, and the card's apply and close buttons are hidden.
        Me.ToolStripButton14 = New ToolStripButton() With {.Name = "ToolStripButton14"}
        Me.ToolStripButton15 = New ToolStripButton("К списку") With {.Name = "ToolStripButton15"}
        Me.ToolStripSeparator1 = New ToolStripSeparator() With {.Name = "ToolStripSeparator1"}
        Me.ToolStripButton1 = New ToolStripButton() With {.Name = "ToolStripButton1"}
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripButton15})
        Me.SplitContainer1 = New SplitContainer() With {.Name = "SplitContainer1", .Dock = DockStyle.Fill, .Panel2Collapsed = True}
        Me.TabPage4.Controls.Add(Me.SplitContainer1)
        Me.TabPage4.Controls.Add(Me.ToolStrip1)
        Me.DataGridView1 = New DataGridView() With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .ContextMenuStrip = Me.ContextMenuStrip2}
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn3", .HeaderText = "Позиция"}
        Me.DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn7", .HeaderText = "Наименование", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn4", .HeaderText = "Завод-изготовитель"}
        Me.DataGridViewImageColumn2 = New DataGridViewImageColumn() With {.Name = "DataGridViewImageColumn2", .HeaderText = "", .Width = 30, .Image = My.Resources.Редактировать.ToBitmap, .ToolTipText = "Открыть позицию"}
        Me.DataGridViewImageColumn3 = New DataGridViewImageColumn() With {.Name = "DataGridViewImageColumn3", .HeaderText = "", .Width = 30, .Image = My.Resources.delete.ToBitmap, .ToolTipText = "Удалить позицию"}
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn5", .Visible = False}
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn6", .Visible = False}
        Me.DataGridView1.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn4, Me.DataGridViewImageColumn2, Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.Panel1 = New Panel() With {.Name = "Panel1", .Dock = DockStyle.Top, .Height = 84}
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.Label1 = Поместить(New Label(), "Label1", Me.Panel1, 6, 8, 80, "Категория:")
        Me.ComboBox1 = Поместить(New ComboBox(), "ComboBox1", Me.Panel1, 100, 5, 160)
        Me.Label2 = Поместить(New Label(), "Label2", Me.Panel1, 270, 8, 80, "Тип/раздел:")
        Me.ComboBox2 = Поместить(New ComboBox(), "ComboBox2", Me.Panel1, 360, 5, 160)
        Me.Label3 = Поместить(New Label(), "Label3", Me.Panel1, 6, 34, 80, "Производитель:")
        Me.ComboBox3 = Поместить(New ComboBox(), "ComboBox3", Me.Panel1, 100, 31, 160)
        Me.Label4 = Поместить(New Label(), "Label4", Me.Panel1, 270, 34, 80, "Назначение:")
        Me.ComboBox4 = Поместить(New ComboBox(), "ComboBox4", Me.Panel1, 360, 31, 160)
        Me.Label5 = Поместить(New Label(), "Label5", Me.Panel1, 6, 60, 80, "Поиск:")
        Me.TextBox1 = Поместить(New TextBox(), "TextBox1", Me.Panel1, 100, 57, 394)
        Me.Button1 = Поместить(New Button(), "Button1", Me.Panel1, 496, 56, 24, "X")
        Me.Button1.Visible = False
        Me.ToolTip1.SetToolTip(Me.Button1, "Очистить поиск")
        Me.Label6 = Поместить(New Label(), "Label6", Me.Panel1, 530, 60, 100, "Позиций: 0")

        Me.SplitContainer2 = New SplitContainer() With {.Name = "SplitContainer2", .Dock = DockStyle.Fill, .Panel2Collapsed = True, .Orientation = Orientation.Horizontal}
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.Panel2 = New Panel() With {.Name = "Panel2", .Dock = DockStyle.Fill}
        Me.Panel4 = New Panel() With {.Name = "Panel4", .Dock = DockStyle.Fill}
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel3 = New Panel() With {.Name = "Panel3", .Dock = DockStyle.Fill, .AutoScroll = True}
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel3)
        Me.DataGridView2 = Поместить(New DataGridView() With {.AllowUserToAddRows = False, .Height = 250, .ContextMenuStrip = Me.ContextMenuStrip1}, "DataGridView2", Me.Panel3, 6, 6, 520)
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn1", .HeaderText = "Параметр", .ReadOnly = True, .Width = 160}
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn2", .HeaderText = "Значение", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Me.DataGridView2.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.GroupBox1 = Поместить(New GroupBox() With {.Height = 110}, "GroupBox1", Me.Panel3, 6, 262, 520, "Описание и размеры")
        Me.Label8 = Поместить(New Label(), "Label8", Me.GroupBox1, 6, 20, 80, "Описание:")
        Me.TextBox2 = Поместить(New TextBox(), "TextBox2", Me.GroupBox1, 90, 17, 420)
        Me.Label9 = Поместить(New Label(), "Label9", Me.GroupBox1, 6, 50, 80, "Размеры:")
        Me.Label10 = Поместить(New Label() With {.Visible = False}, "Label10", Me.GroupBox1, 90, 50, 50, "L1, мм")
        Me.TextBox3 = Поместить(New TextBox() With {.Visible = False}, "TextBox3", Me.GroupBox1, 90, 70, 80)
        Me.Label11 = Поместить(New Label() With {.Visible = False}, "Label11", Me.GroupBox1, 190, 50, 50, "L2, мм")
        Me.TextBox4 = Поместить(New TextBox() With {.Visible = False}, "TextBox4", Me.GroupBox1, 190, 70, 80)
        Me.Label12 = Поместить(New Label() With {.Visible = False}, "Label12", Me.GroupBox1, 290, 50, 50, "L3, мм")
        Me.TextBox5 = Поместить(New TextBox() With {.Visible = False}, "TextBox5", Me.GroupBox1, 290, 70, 80)
        Me.Label7 = Поместить(New Label(), "Label7", Me.Panel3, 6, 384, 80, "Варианты:")
        Me.ComboBox5 = Поместить(New ComboBox(), "ComboBox5", Me.Panel3, 90, 381, 190)
        Me.Button2 = Поместить(New Button(), "Button2", Me.Panel3, 286, 380, 75, "Добавить")
        Me.Button3 = Поместить(New Button(), "Button3", Me.Panel3, 366, 380, 75, "Удалить")
        Me.Button4 = Поместить(New Button(), "Button4", Me.Panel3, 446, 380, 80, "Сохранить")
        Me.DataGridView3 = Поместить(New DataGridView() With {.AllowUserToAddRows = False, .Height = 150, .ContextMenuStrip = Me.ContextMenuStrip3}, "DataGridView3", Me.Panel3, 6, 412, 520)
        Me.DataGridViewTextBoxColumn13 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn13", .HeaderText = "Наименование", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Me.DataGridViewTextBoxColumn14 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn14", .HeaderText = "Значение", .Width = 120}
        Me.DataGridView3.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14})
        Me.Button5 = Поместить(New Button() With {.Visible = False}, "Button5", Me.Panel3, 6, 568, 120)
        Me.Button10 = Поместить(New Button() With {.Visible = False}, "Button10", Me.Panel3, 406, 568, 120)

        ' Page 5
        Me.SplitContainer10 = New SplitContainer() With {.Name = "SplitContainer10", .Dock = DockStyle.Fill, .Panel2Collapsed = True}
        Me.TabPage5.Controls.Add(Me.SplitContainer10)
        Me.Panel5 = New Panel() With {.Name = "Panel5", .Dock = DockStyle.Top, .Height = 84}
        Me.Panel6 = New Panel() With {.Name = "Panel6", .Dock = DockStyle.Fill}
        Me.SplitContainer10.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer10.Panel1.Controls.Add(Me.Panel5)
        Me.Label18 = Поместить(New Label(), "Label18", Me.Panel5, 6, 8, 80, "Категория:")
        Me.ComboBox100 = Поместить(New ComboBox(), "ComboBox100", Me.Panel5, 100, 5, 160)
        Me.Label17 = Поместить(New Label(), "Label17", Me.Panel5, 270, 8, 80, "Тип/раздел:")
        Me.ComboBox200 = Поместить(New ComboBox(), "ComboBox200", Me.Panel5, 360, 5, 160)
        Me.Label16 = Поместить(New Label(), "Label16", Me.Panel5, 6, 34, 80, "Производитель:")
        Me.ComboBox300 = Поместить(New ComboBox(), "ComboBox300", Me.Panel5, 100, 31, 160)
        Me.Label15 = Поместить(New Label(), "Label15", Me.Panel5, 270, 34, 80, "Назначение:")
        Me.ComboBox400 = Поместить(New ComboBox(), "ComboBox400", Me.Panel5, 360, 31, 160)
        Me.Label14 = Поместить(New Label(), "Label14", Me.Panel5, 6, 60, 80, "Поиск:")
        Me.TextBox100 = Поместить(New TextBox(), "TextBox100", Me.Panel5, 100, 57, 394)
        Me.Button1K = Поместить(New Button() With {.Visible = False}, "Button1K", Me.Panel5, 496, 56, 24, "X")
        Me.Label60 = Поместить(New Label(), "Label60", Me.Panel5, 530, 60, 100, "")
        Me.Button100 = Поместить(New Button(), "Button100", Me.Panel5, 530, 4, 100, "Добавить")
        Me.DataGridView10 = New DataGridView() With {.Name = "DataGridView10", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}
        Me.DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn8", .HeaderText = "Позиция"}
        Me.DataGridViewTextBoxColumn9 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn9", .HeaderText = "Наименование", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Me.DataGridViewTextBoxColumn10 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn10", .HeaderText = "Завод-изготовитель"}
        Me.DataGridViewImageColumn1 = New DataGridViewImageColumn() With {.Name = "DataGridViewImageColumn1", .HeaderText = "", .Width = 30, .Image = My.Resources.Редактировать.ToBitmap}
        Me.DataGridViewImageColumn4 = New DataGridViewImageColumn() With {.Name = "DataGridViewImageColumn4", .HeaderText = "", .Width = 30, .Image = My.Resources.delete.ToBitmap}
        Me.DataGridView10.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewImageColumn1, Me.DataGridViewImageColumn4})
        Me.Panel6.Controls.Add(Me.DataGridView10)
        Me.SplitContainer20 = New SplitContainer() With {.Name = "SplitContainer20", .Dock = DockStyle.Fill, .Panel2Collapsed = True, .Orientation = Orientation.Horizontal}
        Me.SplitContainer10.Panel2.Controls.Add(Me.SplitContainer20)
        Me.Panel7 = New Panel() With {.Name = "Panel7", .Dock = DockStyle.Fill}
        Me.SplitContainer20.Panel1.Controls.Add(Me.Panel7)
        Me.ToolStrip2 = New ToolStrip() With {.Name = "ToolStrip2"}
        Me.ToolStripButton150 = New ToolStripButton("К списку") With {.Name = "ToolStripButton150"}
        Me.ToolStripButton140 = New ToolStripButton("Добавить позицию") With {.Name = "ToolStripButton140"}
        Me.ToolStripSeparator2 = New ToolStripSeparator() With {.Name = "ToolStripSeparator2"}
        Me.ToolStripButton10 = New ToolStripButton("Сохранить") With {.Name = "ToolStripButton10", .Visible = False}
        Me.ToolStrip2.Items.AddRange(New ToolStripItem() {Me.ToolStripButton150, Me.ToolStripButton140, Me.ToolStripSeparator2, Me.ToolStripButton10})
        Me.Panel7.Controls.Add(Me.ToolStrip2)
        Me.Panel8 = New Panel() With {.Name = "Panel8", .Dock = DockStyle.Fill, .AutoScroll = True}
        Me.SplitContainer20.Panel2.Controls.Add(Me.Panel8)
        Me.DataGridView20 = Поместить(New DataGridView() With {.AllowUserToAddRows = False, .Height = 300, .ColumnCount = 2, .ContextMenuStrip = Me.ContextMenuStrip4}, "DataGridView20", Me.Panel8, 6, 6, 520)
        Me.Label13 = Поместить(New Label(), "Label13", Me.Panel8, 6, 316, 80, "Варианты:")
        Me.ComboBox50 = Поместить(New ComboBox(), "ComboBox50", Me.Panel8, 90, 313, 190)
        Me.Button20 = Поместить(New Button(), "Button20", Me.Panel8, 286, 312, 75, "Добавить")
        Me.Button30 = Поместить(New Button(), "Button30", Me.Panel8, 366, 312, 75, "Удалить")
        Me.Button40 = Поместить(New Button(), "Button40", Me.Panel8, 446, 312, 80, "Сохранить")
        Me.Button50 = Поместить(New Button(), "Button50", Me.Panel8, 6, 344, 120, "Найти в интернете")
        ' Page 5's buttons, menus and card number checks run the routines written for them.
        AddHandler Me.Button100.Click, AddressOf Button100_Click
        AddHandler Me.ToolStripButton140.Click, AddressOf Button100_Click
        AddHandler Me.ToolStripButton150.Click, AddressOf ToolStripButton150_Click
        AddHandler Me.Button20.Click, AddressOf Button20_Click
        AddHandler Me.Button30.Click, AddressOf Button30_Click
        AddHandler Me.Button40.Click, AddressOf Button40_Click
        AddHandler Me.Button50.Click, AddressOf Button50_Click
        AddHandler Me.ComboBox50.SelectedIndexChanged, AddressOf ComboBox50_SelectedIndexChanged
        AddHandler Me.DataGridView20.CellMouseDown, AddressOf DataGridView20_CellMouseDown
        AddHandler Me.ContextMenuStrip4.ItemClicked, AddressOf ContextMenuStrip4_Click
        AddHandler Me.DataGridView20.EditingControlShowing, AddressOf editStart3
        AddHandler Me.DataGridView20.EditingControlShowing, AddressOf editStart4
        '
        'Кабель_каталог
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 640)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Кабель_каталог"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Каталог для КЛ"
        Me.ResumeLayout(False)
    End Sub
End Class
