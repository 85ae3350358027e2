<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Механика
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox29P = New System.Windows.Forms.ComboBox()
        Me.ComboBox50P = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView2P = New System.Windows.Forms.DataGridView()
        Me.DataGridView1P = New System.Windows.Forms.DataGridView()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.DataGridView8P = New System.Windows.Forms.DataGridView()
        Me.DataGridView9P = New System.Windows.Forms.DataGridView()
        Me.DataGridView81 = New System.Windows.Forms.DataGridView()
        Me.DataGridView5R = New System.Windows.Forms.DataGridView()
        Me.DataGridView14 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton7})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Добавить опору"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Опора..."
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Нагрузки на опору"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Профиль..."
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Отметка"
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "Проверка провода"
        '
        'Panel1: климат, масштабы, провода на опоре
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 96)
        Me.Panel1.TabIndex = 1
        ПОЛЕ(Me.Label1, "Label1", "Скорость ветра, м/с:", 6, 8)
        ПОЛЕ(Me.TextBox4, "TextBox4", "25", 160, 4)
        ПОЛЕ(Me.Label2, "Label2", "Давление ветра, Па:", 6, 36)
        ПОЛЕ(Me.TextBox5, "TextBox5", "", 160, 32)
        ПОЛЕ(Me.Label3, "Label3", "Отметка земли, м:", 6, 64)
        ПОЛЕ(Me.TextBox18, "TextBox18", "0,00", 160, 60)
        ПОЛЕ(Me.Label4, "Label4", "Масштаб гориз.:", 260, 8)
        ПОЛЕ(Me.ComboBox7, "ComboBox7", "", 380, 4)
        ПОЛЕ(Me.Label5, "Label5", "Масштаб верт.:", 260, 36)
        ПОЛЕ(Me.ComboBox8, "ComboBox8", "", 380, 32)
        ПОЛЕ(Me.Label6, "Label6", "Линия:", 260, 64)
        ПОЛЕ(Me.ComboBox11, "ComboBox11", "", 380, 60)
        ПОЛЕ(Me.Label7, "Label7", "Режим:", 500, 8)
        ПОЛЕ(Me.ComboBox50P, "ComboBox50P", "", 600, 4)
        ПОЛЕ(Me.Label8, "Label8", "Цвет провода:", 500, 36)
        ПОЛЕ(Me.ComboBox29P, "ComboBox29P", "", 600, 32)
        ПОЛЕ(Me.Button16, "Button16", "Цвет", 600, 60)
        ПОЛЕ(Me.Label9, "Label9", "Отметки земли, м:", 720, 8)
        ПОЛЕ(Me.TextBox26, "TextBox26", "", 840, 4)
        ПОЛЕ(Me.TextBox27, "TextBox27", "", 840, 32)
        ПОЛЕ(Me.PictureBox1, "PictureBox1", "Провода на опоре 1 не заданы", 720, 60)
        ПОЛЕ(Me.PictureBox10, "PictureBox10", "Провода на опоре 1 заданы", 720, 60)
        ПОЛЕ(Me.PictureBox2, "PictureBox2", "Провода на опоре 2 не заданы", 780, 60)
        ПОЛЕ(Me.PictureBox20, "PictureBox20", "Провода на опоре 2 заданы", 780, 60)
        Me.ComboBox7.Items.AddRange(New Object() {"1:1000", "1:2000", "1:5000", "1:10000", "1:20000"})
        Me.ComboBox8.Items.AddRange(New Object() {"1:100", "1:200"})
        Me.ComboBox50P.Items.AddRange(New Object() {"Гололёд", "Гололёд с ветром", "Максимальный ветер", "Высшая температура", "Низшая температура", "Среднегодовая температура"})
        Me.ComboBox29P.Items.AddRange(New Object() {"Цвет 1", "Цвет 2", "Чередовать", "Цвет 3", "Цвет 4", "Цвет 5"})
        Me.PictureBox1.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox10.BackColor = System.Drawing.Color.LightGreen
        Me.PictureBox2.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox20.BackColor = System.Drawing.Color.LightGreen
        Me.PictureBox10.Visible = False
        Me.PictureBox20.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 2
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Профиль"
        Me.TabPage1.Controls.Add(Me.DataGridView2P)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Опоры"
        Me.TabPage2.Controls.Add(Me.DataGridView1P)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Провода"
        Me.TabPage3.Controls.Add(Me.DataGridView8P)
        Me.TabPage3.Controls.Add(Me.DataGridView9P)
        Me.TabPage3.Controls.Add(Me.DataGridView81)
        Me.TabPage3.Controls.Add(Me.DataGridView8)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Результаты"
        Me.TabPage4.Controls.Add(Me.DataGridView5R)
        Me.TabPage4.Controls.Add(Me.DataGridView14)
        '
        'Сетки. DataGridView2P и DataGridView1P повернуты: строка - параметр, нечетный столбец -
        'опора, четный между ними - пролет.
        '
        СЕТКА(Me.DataGridView2P, "DataGridView2P", New String() {"Параметр"}, 31, System.Windows.Forms.DockStyle.Fill)
        СЕТКА(Me.DataGridView1P, "DataGridView1P", New String() {"Параметр"}, 18, System.Windows.Forms.DockStyle.Fill)
        СЕТКА(Me.DataGridView8, "DataGridView8", New String() {"№", "Провод/трос"}, 0, System.Windows.Forms.DockStyle.Left)
        СЕТКА(Me.DataGridView8P, "DataGridView8P", New String() {"v", "Провод/трос", "Марка", "v", "№"}, 0, System.Windows.Forms.DockStyle.Top)
        СЕТКА(Me.DataGridView9P, "DataGridView9P", New String() {"Параметр", "Значение"}, 17, System.Windows.Forms.DockStyle.Fill)
        СЕТКА(Me.DataGridView81, "DataGridView81", New String() {"№", "Провод/трос", "Марка", "-", "№ в пролете"}, 0, System.Windows.Forms.DockStyle.Right)
        СЕТКА(Me.DataGridView5R, "DataGridView5R", New String() {"Опора", "Провода", "Gmax, МПа", "Gдоп, МПа", "Вывод"}, 0, System.Windows.Forms.DockStyle.Fill)
        СЕТКА(Me.DataGridView14, "DataGridView14", New String() {"Коэффициент", "Значение"}, 6, System.Windows.Forms.DockStyle.Right)
        Me.DataGridView8.Width = 200
        Me.DataGridView81.Width = 300
        Me.DataGridView8P.Height = 150
        Me.DataGridView14.Width = 300
        Me.DataGridView5R.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Dim КОЭФ As String() = {"Kh (трос)", "Kw (трос)", "—", "Kh (провод)", "Kw (провод)", "Kf"}
        For i As Integer = 0 To 5
            Me.DataGridView14.Item(0, i).Value = КОЭФ(i)
            Me.DataGridView14.Item(1, i).Value = "1"
        Next
        Dim ПРОВОД As String() = {"Масса, кг/км", "Наружный диаметр, мм", "Сечение, мм²", "Сечение нулевой жилы, мм²", "Tmin, °C", "Tmax, °C", "Tмонтажа min, °C", "Модуль упругости, Н/мм²", "Стрела провеса, м", "Прочность, кН", "Gmax, МПа", "Gсг, МПа", "-", "-", "Вид", "Марка", "Коэф. линейного удлинения"}
        For i As Integer = 0 To 16
            Me.DataGridView9P.Item(0, i).Value = ПРОВОД(i)
        Next
        '
        'Механика
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Механика"
        Me.Text = "Механический расчет"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>Places a control of Panel1 at (x, y) with its name and text.</summary>
    Private Sub ПОЛЕ(ByVal c As System.Windows.Forms.Control, ByVal name As String, ByVal text As String, ByVal x As Integer, ByVal y As Integer)
        c.Name = name
        c.Location = New System.Drawing.Point(x, y)
        If TypeOf c Is System.Windows.Forms.PictureBox Then
            c.Size = New System.Drawing.Size(50, 24)
            c.AccessibleDescription = text
        Else
            c.Text = text
        End If
        If TypeOf c Is System.Windows.Forms.Label Then CType(c, System.Windows.Forms.Label).AutoSize = True
        If TypeOf c Is System.Windows.Forms.ComboBox Then c.Width = 110
        Me.Panel1.Controls.Add(c)
    End Sub

    ''' <summary>Columns of a grid by header (a header "v" is a check box) and its first rows.</summary>
    Private Shared Sub СЕТКА(ByVal grid As System.Windows.Forms.DataGridView, ByVal name As String, ByVal headers As String(), ByVal rows As Integer, ByVal dock As System.Windows.Forms.DockStyle)
        grid.Name = name
        grid.Dock = dock
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.RowHeadersVisible = False
        grid.BackgroundColor = System.Drawing.Color.White
        For Each h As String In headers
            Dim col As System.Windows.Forms.DataGridViewColumn
            If h = "v" Then
                col = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Else
                col = New System.Windows.Forms.DataGridViewTextBoxColumn()
            End If
            col.HeaderText = If(h = "v", "", h)
            col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            grid.Columns.Add(col)
        Next
        If rows > 0 Then grid.Rows.Add(rows)
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox29P As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox50P As System.Windows.Forms.ComboBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView2P As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1P As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView8 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView8P As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView9P As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView81 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView5R As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView14 As System.Windows.Forms.DataGridView
End Class
