<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Механика_Редактор_опоры

    Public Sub New()
        InitializeComponent()
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1P = New System.Windows.Forms.TextBox()
        Me.TextBox2P = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.DataGridView50 = New System.Windows.Forms.DataGridView()
        Me.DataGridView51 = New System.Windows.Forms.DataGridView()
        Me.DataGridView51R = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column42 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SuspendLayout()
        '
        'ToolStrip8: выбор опоры
        '
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripComboBox1, Me.ToolStripButton4})
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "◄"
        Me.ToolStripButton3.ToolTipText = "Предыдущая опора"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "►"
        Me.ToolStripButton4.ToolTipText = "Следующая опора"
        '
        'GroupBox1: опора
        '
        ТАБЛИЦА(Me.GroupBox1, "GroupBox1", "Опора", Me.TableLayoutPanel1, "TableLayoutPanel1", 2, System.Windows.Forms.DockStyle.Top, 230)
        Dim ПОЛЯ As System.Windows.Forms.Control() = {Me.Label1, Me.ComboBox1, Me.Label2, Me.ComboBox2, Me.Label3, Me.ComboBox3, Me.Label4, Me.ComboBox4, Me.Label5, Me.TextBox1, Me.Label6, Me.TextBox2, Me.TextBox1P, Me.TextBox2P, Me.Label7}
        Dim ИМЕНА As String() = {"Label1", "ComboBox1", "Label2", "ComboBox2", "Label3", "ComboBox3", "Label4", "ComboBox4", "Label5", "TextBox1", "Label6", "TextBox2", "TextBox1P", "TextBox2P", "Label7"}
        Dim ТЕКСТЫ As String() = {"Тип опоры:", "", "Марка:", "", "Вид:", "", "Закрепление:", "", "Высота подвеса, м:", "", "Отметка, м:", "", "", "", ""}
        For k As Integer = 0 To ПОЛЯ.Length - 1
            ПОЛЯ(k).Name = ИМЕНА(k)
            ПОЛЯ(k).Text = ТЕКСТЫ(k)
            ПОЛЯ(k).Dock = System.Windows.Forms.DockStyle.Fill
            Me.TableLayoutPanel1.Controls.Add(ПОЛЯ(k))
        Next
        Me.ComboBox3.Items.AddRange(New Object() {"Анкерная", "Промежуточная"})
        Me.TextBox1P.ReadOnly = True
        Me.TextBox2P.ReadOnly = True
        '
        'GroupBox3: провода слева, GroupBox2: провода справа
        '
        ТАБЛИЦА(Me.GroupBox3, "GroupBox3", "Провода слева", Me.TableLayoutPanel3, "TableLayoutPanel3", 1, System.Windows.Forms.DockStyle.Top, 160)
        Me.DataGridViewTextBoxColumn63.HeaderText = "Тип"
        Me.Column2.HeaderText = "H, мм"
        Me.Column42.HeaderText = "Провод"
        Me.Column1.HeaderText = ""
        СЕТКА(Me.DataGridView50, "DataGridView50", New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn63, Me.Column2, New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "S, мм"}, Me.Column42, Me.Column1})
        Me.TableLayoutPanel3.Controls.Add(Me.DataGridView50)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Controls.Add(Me.RichTextBox1)
        ТАБЛИЦА(Me.GroupBox2, "GroupBox2", "Провода справа", Me.TableLayoutPanel2, "TableLayoutPanel2", 1, System.Windows.Forms.DockStyle.Top, 190)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Добавить провод"
        Me.TableLayoutPanel2.Controls.Add(Me.ToolStrip3)
        СЕТКА(Me.DataGridView51, "DataGridView51", New System.Windows.Forms.DataGridViewColumn() {New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Провод"}, New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "Тип"}, New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "H, мм"}, New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "S, мм"}, New System.Windows.Forms.DataGridViewImageColumn() With {.HeaderText = ""}})
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView51)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Controls.Add(Me.RichTextBox2)
        '
        'GroupBox5: пересечения
        '
        ТАБЛИЦА(Me.GroupBox5, "GroupBox5", "Пересечения", Me.TableLayoutPanel5, "TableLayoutPanel5", 3, System.Windows.Forms.DockStyle.Fill, 0)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6.Items.AddRange(New Object() {"Автодорога", "Железная дорога", "Река", "ЛЭП", "Линия связи", "Подземный кабель связи", "Прочее"})
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Добавить пересечение"
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox45)
        Me.TableLayoutPanel5.Controls.Add(Me.ComboBox6)
        Me.TableLayoutPanel5.Controls.Add(Me.Button12)
        Dim КОЛ(10) As System.Windows.Forms.DataGridViewColumn
        Dim ШАПКА As String() = {"Объект", "1", "2", "Пикет", "Угол", "Высота, м", "Допустимый габарит, м", "7", "Вид", "9", ""}
        For k As Integer = 0 To 10
            КОЛ(k) = If(k = 10, CType(New System.Windows.Forms.DataGridViewImageColumn(), System.Windows.Forms.DataGridViewColumn), New System.Windows.Forms.DataGridViewTextBoxColumn())
            КОЛ(k).HeaderText = ШАПКА(k)
        Next
        СЕТКА(Me.DataGridView51R, "DataGridView51R", КОЛ)
        Me.TableLayoutPanel5.Controls.Add(Me.DataGridView51R)
        Me.TableLayoutPanel5.SetColumnSpan(Me.DataGridView51R, 3)
        '
        'GroupBox4: эскиз опоры
        '
        ТАБЛИЦА(Me.GroupBox4, "GroupBox4", "Эскиз", Me.TableLayoutPanel4, "TableLayoutPanel4", 2, System.Windows.Forms.DockStyle.Right, 0)
        Me.GroupBox4.Width = 220
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox1)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox10)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "ПРИМЕНИТЬ"
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button2.Height = 30
        '
        'Механика_Редактор_опоры
        '
        Me.ClientSize = New System.Drawing.Size(760, 760)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ToolStrip8)
        Me.Name = "Механика_Редактор_опоры"
        Me.Text = "Редактор опоры"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>A group box holding one table layout of the given columns.</summary>
    Private Shared Sub ТАБЛИЦА(ByVal g As System.Windows.Forms.GroupBox, ByVal gName As String, ByVal text As String, ByVal t As System.Windows.Forms.TableLayoutPanel, ByVal tName As String, ByVal columns As Integer, ByVal dock As System.Windows.Forms.DockStyle, ByVal height As Integer)
        g.Name = gName
        g.Text = text
        g.Dock = dock
        If height > 0 Then g.Height = height
        t.Name = tName
        t.Dock = System.Windows.Forms.DockStyle.Fill
        t.ColumnCount = columns
        For k As Integer = 1 To columns
            t.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0! / columns))
        Next
        g.Controls.Add(t)
    End Sub

    Private Shared Sub СЕТКА(ByVal grid As System.Windows.Forms.DataGridView, ByVal name As String, ByVal columns As System.Windows.Forms.DataGridViewColumn())
        grid.Name = name
        grid.Dock = System.Windows.Forms.DockStyle.Fill
        grid.AllowUserToAddRows = False
        grid.RowHeadersVisible = False
        grid.BackgroundColor = System.Drawing.Color.White
        grid.Columns.AddRange(columns)
    End Sub

    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button12 As System.Windows.Forms.Button
End Class
