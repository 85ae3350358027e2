<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Спецификация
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

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The specification window: wires of the pole (DataGridView1), branches (DataGridView2),
    ''' work volumes (DataGridView7), extra lines and their spans (DataGridView22, DataGridView4)
    ''' and subscribers (DataGridView5), one tab each, under the main tool strip.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.Column7_2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.Column22_0 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Column4_0 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton15})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Сохранить"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Отмена"
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Text = "Применить к опорам..."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.TabPage5})
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Text = "Провода/кабели"
        Me.TabPage2.Text = "Ответвления"
        Me.TabPage3.Text = "Объёмы работ"
        Me.TabPage4.Text = "Доп. линии"
        Me.TabPage5.Text = "Абоненты"
        '
        'DataGridView1: the wires, three fields a row, plus their wire signs (column 3)
        '
        Me.Column1.HeaderText = "Марка провода/кабеля"
        Me.Column1.Width = 260
        Me.Column2.HeaderText = "Кол-во"
        Me.Column3.HeaderText = "Ед. изм."
        Me.Column4.HeaderText = "Значки проволок"
        Me.Column5.HeaderText = "Монтажные параметры"
        Me.Column5.Visible = False
        Me.Column6.HeaderText = "Код конструкции"
        Me.Column6.Visible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        '
        'DataGridView2: the branches, with the phase strip and the "branches differ" strip; a
        'branch record is "kind*P (phase);line*cos*...", as the branch drawing writes it
        '
        Me.DataGridView2.Columns.Add("Column2_0", "Ответвление")
        Me.DataGridView2.Columns.Add("Column2_1", "Мощность, кВт")
        Me.DataGridView2.Columns.Add("Column2_2", "Cosφ")
        Me.DataGridView2.Columns.Add("Column2_3", "")
        Me.DataGridView2.Columns.Add("Column2_4", "Номер линии")
        Me.DataGridView2.Columns(0).Width = 260
        Me.DataGridView2.Columns(1).Width = 200
        Me.DataGridView2.Columns(3).Visible = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.ToolStripLabel2, Me.ToolStripTextBox1})
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStripLabel1.Text = "Фазность:"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)", "3-фазное"})
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(160, 25)
        Me.ToolStripLabel2.Text = "Номер линии:"
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(40, 25)
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.BackColor = System.Drawing.Color.LightPink
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel5, Me.ToolStripButton5})
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Visible = False
        Me.ToolStripLabel5.Text = "Ответвления выбранных опор отличаются и не будут изменены."
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Заменить у всех"
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Controls.Add(Me.ToolStrip5)
        Me.TabPage2.Controls.Add(Me.ToolStrip3)
        '
        'DataGridView7: the work volumes, name, quantity, unit and column 3
        '
        Me.DataGridView7.Columns.Add("Column7_0", "Наименование работ")
        Me.DataGridView7.Columns.Add("Column7_1", "Кол-во")
        Me.Column7_2.HeaderText = "Ед. изм."
        Me.Column7_2.Items.AddRange(New Object() {"шт.", "кг", "м", "м²", "м³", "компл."})
        Me.DataGridView7.Columns.Add(Me.Column7_2)
        Me.DataGridView7.Columns.Add("Column7_3", "Примечание")
        Me.DataGridView7.Columns(0).Width = 300
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton2})
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Text = "Добавить работу"
        Me.TabPage3.Controls.Add(Me.DataGridView7)
        Me.TabPage3.Controls.Add(Me.ToolStrip4)
        '
        'DataGridView22 (extra lines) and DataGridView4 (their spans: columns 0 to 4 fixed, one
        'column per extra line from 5 on)
        '
        Me.Column22_0.HeaderText = "Доп. линия"
        Me.Column22_0.Width = 300
        Me.DataGridView22.Columns.Add(Me.Column22_0)
        Me.DataGridView22.Columns.Add("Column22_1", "Примечание")
        Me.DataGridView22.Name = "DataGridView22"
        Me.DataGridView22.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView22.Height = 120
        Me.Column4_0.HeaderText = "Провод"
        Me.Column4_0.Width = 260
        Me.DataGridView4.Columns.Add(Me.Column4_0)
        Me.DataGridView4.Columns.Add("Column4_1", "")
        Me.DataGridView4.Columns.Add("Column4_2", "Значки проволок")
        Me.DataGridView4.Columns.Add("Column4_3", "")
        Me.DataGridView4.Columns.Add("Column4_4", "")
        Me.DataGridView4.Columns(1).Visible = False
        Me.DataGridView4.Columns(3).Visible = False
        Me.DataGridView4.Columns(4).Visible = False
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.BackColor = System.Drawing.Color.LightPink
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel6, Me.ToolStripButton6})
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Visible = False
        Me.ToolStripLabel6.Text = "Доп. линии выбранных опор отличаются и не будут изменены."
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Заменить у всех"
        Me.TabPage4.Controls.Add(Me.DataGridView4)
        Me.TabPage4.Controls.Add(Me.DataGridView22)
        Me.TabPage4.Controls.Add(Me.ToolStrip6)
        '
        'DataGridView5: the subscribers; the columns that the subscriber record keeps are shown
        '
        For c As Integer = 0 To 17
            Me.DataGridView5.Columns.Add("Column5_" & c, "")
            Me.DataGridView5.Columns(c).Visible = False
        Next
        Me.DataGridView5.Columns(0).HeaderText = "№"
        Me.DataGridView5.Columns(1).HeaderText = "Абонент"
        Me.DataGridView5.Columns(6).HeaderText = "Фазность"
        Me.DataGridView5.Columns(7).HeaderText = "Мощность, кВт"
        Me.DataGridView5.Columns(10).HeaderText = "Длина, м"
        Me.DataGridView5.Columns(11).HeaderText = "Марка провода"
        Me.DataGridView5.Columns(17).HeaderText = "Материалы"
        For Each c As Integer In New Integer() {0, 1, 6, 7, 10, 11, 17}
            Me.DataGridView5.Columns(c).Visible = True
        Next
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel7, Me.ToolStripComboBox2, Me.ToolStripLabel8, Me.ToolStripTextBox2, Me.ToolStripLabel9, Me.ToolStripComboBox4})
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStripLabel7.Text = "Ввод:"
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"1-фазный", "3-фазный"})
        Me.ToolStripLabel8.Text = "Кол-во:"
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(40, 25)
        Me.ToolStripLabel9.Text = "Узел учёта:"
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(200, 25)
        Me.TabPage5.Controls.Add(Me.DataGridView5)
        Me.TabPage5.Controls.Add(Me.ToolStrip7)
        '
        'the grids: no new-row line, since every reader walks Rows.Count
        '
        For Each g As System.Windows.Forms.DataGridView In New System.Windows.Forms.DataGridView() {Me.DataGridView1, Me.DataGridView2, Me.DataGridView4, Me.DataGridView5, Me.DataGridView7, Me.DataGridView22}
            g.AllowUserToAddRows = False
            g.BackgroundColor = System.Drawing.Color.White
            g.RowHeadersWidth = 24
        Next
        '
        'Спецификация
        '
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Спецификация"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Спецификация"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents DataGridView7 As System.Windows.Forms.DataGridView
    Friend WithEvents Column7_2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView22 As System.Windows.Forms.DataGridView
    Friend WithEvents Column22_0 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Column4_0 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ToolStrip7 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
End Class
