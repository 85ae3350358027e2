Partial Class Механика_редактор_профиля

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'ToolStrip1: опора профиля и масштаб показа
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripComboBox1, Me.ToolStripButton4, Me.ToolStripLabel2, Me.ToolStripComboBox2, Me.ToolStripButton8})
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "◄"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "►"
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "Шаг, м:"
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"0,1", "0,5", "1", "2,5", "5", "10"})
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Перестроить анкерный пролёт"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Копировать"
        '
        'GroupBox1: поля опоры по строкам TableLayoutPanel1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Опора на профиле"
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 1
        Dim СТРОКИ As System.Windows.Forms.TableLayoutPanel() = {Me.TableLayoutPanel2, Me.TableLayoutPanel3, Me.TableLayoutPanel4, Me.TableLayoutPanel5, Me.TableLayoutPanel6, Me.TableLayoutPanel7, Me.TableLayoutPanel8, Me.TableLayoutPanel9, Me.TableLayoutPanel10, Me.TableLayoutPanel11, Me.TableLayoutPanel12}
        Dim ПОЛЯ As System.Windows.Forms.Control()() = {
            New System.Windows.Forms.Control() {Me.Label1, Me.ComboBox1},
            New System.Windows.Forms.Control() {Me.Label2, Me.ComboBox2},
            New System.Windows.Forms.Control() {Me.Label3, Me.ComboBox3},
            New System.Windows.Forms.Control() {Me.Label4, Me.TextBox1},
            New System.Windows.Forms.Control() {Me.Label7, Me.TextBox4},
            New System.Windows.Forms.Control() {Me.Label5, Me.TextBox2},
            New System.Windows.Forms.Control() {Me.Label6, Me.TextBox3},
            New System.Windows.Forms.Control() {Me.Label8, Me.ComboBox4},
            New System.Windows.Forms.Control() {Me.Label9, Me.TextBox5, Me.Label10},
            New System.Windows.Forms.Control() {Me.TextBox6, Me.TextBox7, Me.TrackBar1},
            New System.Windows.Forms.Control() {Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5}}
        Dim ТЕКСТЫ As String() = {"Тип опоры:", "Марка:", "Закрепление:", "Пролёт слева, м:", "Пролёт справа, м:", "Номер:", "Вынос, м:", "Анкерная (А):", "Отметка, м:", "ΔH"}
        Dim ЛЕЙБЛЫ As System.Windows.Forms.Label() = {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label7, Me.Label5, Me.Label6, Me.Label8, Me.Label9, Me.Label10}
        For k As Integer = 0 To ЛЕЙБЛЫ.Length - 1
            ЛЕЙБЛЫ(k).Text = ТЕКСТЫ(k)
        Next
        Dim КНОПКИ As String() = {"Показать", "Вправо", "Выше", "Ниже", "Влево"}
        Dim ИМЕНА As String() = {"Button1", "Button2", "Button3", "Button4", "Button5"}
        For k As Integer = 0 To 4
            ПОЛЯ(10)(k).Text = КНОПКИ(k)
            ПОЛЯ(10)(k).Name = ИМЕНА(k)
        Next
        Me.ComboBox4.Items.AddRange(New Object() {"А", ""})
        Me.TextBox5.ReadOnly = True
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Maximum = 10
        For r As Integer = 0 To СТРОКИ.Length - 1
            СТРОКИ(r).Name = "TableLayoutPanel" & (r + 2)
            СТРОКИ(r).Dock = System.Windows.Forms.DockStyle.Fill
            СТРОКИ(r).Height = 32
            СТРОКИ(r).ColumnCount = ПОЛЯ(r).Length
            For Each c As System.Windows.Forms.Control In ПОЛЯ(r)
                If c.Name = "" Then c.Name = c.GetType().Name & (r + 1)
                c.Dock = System.Windows.Forms.DockStyle.Fill
                СТРОКИ(r).Controls.Add(c)
            Next
            Me.TableLayoutPanel1.Controls.Add(СТРОКИ(r))
        Next
        Me.Label1.Name = "Label1" : Me.Label2.Name = "Label2" : Me.Label3.Name = "Label3" : Me.Label4.Name = "Label4" : Me.Label5.Name = "Label5"
        Me.Label6.Name = "Label6" : Me.Label7.Name = "Label7" : Me.Label8.Name = "Label8" : Me.Label9.Name = "Label9" : Me.Label10.Name = "Label10"
        Me.ComboBox1.Name = "ComboBox1" : Me.ComboBox2.Name = "ComboBox2" : Me.ComboBox3.Name = "ComboBox3" : Me.ComboBox4.Name = "ComboBox4"
        Me.TextBox1.Name = "TextBox1" : Me.TextBox2.Name = "TextBox2" : Me.TextBox3.Name = "TextBox3" : Me.TextBox4.Name = "TextBox4"
        Me.TextBox5.Name = "TextBox5" : Me.TextBox6.Name = "TextBox6" : Me.TextBox7.Name = "TextBox7"
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox10.Width = 160
        '
        'Механика_редактор_профиля
        '
        Me.ClientSize = New System.Drawing.Size(620, 460)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Механика_редактор_профиля"
        Me.Text = "Редактор профиля"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
