Partial Public Class Чужая_трасса

    ' Plain layout: the tool strip on top; under it the selection panel (block types on the left,
    ' layers on the right, with the apply button), or after apply the pole table DataGridView1.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.ToolStripButton2 = New ToolStripButton()
        Me.ToolStripButton3 = New ToolStripButton()
        Me.ToolStripButton4 = New ToolStripButton()
        Me.ToolStripButton5 = New ToolStripButton()
        Me.ToolStripButton6 = New ToolStripButton()
        Me.ToolStripButton7 = New ToolStripButton()
        Me.ToolStripButton8 = New ToolStripButton()
        Me.ToolStripButton10 = New ToolStripButton()
        Me.ToolStripLabel1 = New ToolStripLabel()
        Me.ToolStripLabel2 = New ToolStripLabel()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.Button1 = New Button()
        Me.SplitContainer1 = New SplitContainer()
        Me.DataGridView1 = New DataGridView()
        Me.DataGridView2 = New DataGridView()
        Me.DataGridView3 = New DataGridView()
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        Me.Column1 = New DataGridViewTextBoxColumn()
        Me.Column2 = New DataGridViewTextBoxColumn()
        Me.Column8 = New DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn()
        Me.Column3 = New DataGridViewImageColumn()
        Me.Column4 = New DataGridViewTextBoxColumn()
        Me.Column5 = New DataGridViewTextBoxColumn()
        Me.Column6 = New DataGridViewTextBoxColumn()
        Me.Column7 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New DataGridViewImageColumn()
        Me.Column9 = New DataGridViewImageColumn()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New ToolStripMenuItem()
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New ToolStripMenuItem()
        Me.ContextMenuStrip3 = New ContextMenuStrip(Me.components)
        Me.ToolStripTextBox3 = New ToolStripTextBox()
        Me.ToolStripMenuItem5 = New ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New ToolStripMenuItem()
        Me.ContextMenuStrip100 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem7 = New ToolStripMenuItem()
        Me.ToolStripComboBox1 = New ToolStripComboBox()
        Me.ToolStripMenuItem8 = New ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStripButton1.Text = "Определить трассу"
        Me.ToolStripButton10.Text = "Построить ВЛ"
        Me.ToolStripButton7.Text = "Полилиния по трассе"
        Me.ToolStripLabel1.Text = "Трасса:"
        Me.ToolStripLabel2.Text = ""
        For Each b As ToolStripButton In New ToolStripButton() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton8}
            b.Visible = False
        Next
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton10, Me.ToolStripButton7, Me.ToolStripLabel2, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton8})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'DataGridView1: pole number, mark, block, point, attributes, handle, block name, layer
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column1, Me.Column2, Me.Column8})
        Me.DataGridViewTextBoxColumn1.HeaderText = "№ опоры"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Марка опоры"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Блок"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Точка вставки"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Атрибуты"
        Me.Column1.HeaderText = "Дескриптор"
        Me.Column2.HeaderText = "Имя блока"
        Me.Column8.HeaderText = "Слой"
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridView1.Dock = DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Visible = False
        '
        'DataGridView2: keep, block name, attribute button, attributes, attribute for number and mark, has attributes
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn7, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Взять"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Блок"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.Column3.HeaderText = "Атрибуты"
        Me.Column3.DefaultCellStyle.NullValue = Nothing
        Me.Column4.Visible = False
        Me.Column5.HeaderText = "№ опоры"
        Me.Column6.HeaderText = "Марка"
        Me.Column7.Visible = False
        Me.DataGridView2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView2.Dock = DockStyle.Fill
        Me.DataGridView2.Name = "DataGridView2"
        '
        'DataGridView3: keep, layer
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn8})
        Me.DataGridViewTextBoxColumn2.HeaderText = "Взять"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Слой"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridView3.ContextMenuStrip = Me.ContextMenuStrip2
        Me.DataGridView3.Dock = DockStyle.Fill
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridViewImageColumn1.DefaultCellStyle.NullValue = Nothing
        Me.Column9.DefaultCellStyle.NullValue = Nothing
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView3)
        '
        'Button1
        '
        Me.Button1.Dock = DockStyle.Bottom
        Me.Button1.Height = 32
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Применить"
        '
        'Context menus
        '
        Me.ToolStripMenuItem1.Text = "Выделить все"
        Me.ToolStripMenuItem2.Text = "Снять выделение"
        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem3.Text = "Выделить все"
        Me.ToolStripMenuItem4.Text = "Снять выделение"
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4})
        Me.ToolStripMenuItem5.Text = "Применить"
        Me.ToolStripMenuItem6.Text = "Отмена"
        Me.ContextMenuStrip3.Items.AddRange(New ToolStripItem() {Me.ToolStripTextBox3, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        Me.ToolStripMenuItem7.Text = "Выбрать"
        Me.ToolStripMenuItem8.Text = "Применить"
        Me.ContextMenuStrip100.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripComboBox1, Me.ToolStripMenuItem8})
        '
        'Чужая_трасса
        '
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "Чужая_трасса"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Чужая трасса"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
