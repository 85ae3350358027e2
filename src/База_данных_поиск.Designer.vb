<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class База_данных_поиск
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7 As CheckBox
    Friend WithEvents CheckBox8, CheckBox9, CheckBox10, CheckBox11, CheckBox12, CheckBox13 As CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    'Поиск опор каталога: слева фильтры (Panel2), справа найденные опоры (Panel3, DataGridView1).
    Private Sub InitializeComponent()
        Me.Panel2 = New Panel() With {.Name = "Panel2", .Dock = DockStyle.Left, .Width = 330, .AutoScroll = True, .BackColor = Color.Green}
        Me.Panel3 = New Panel() With {.Name = "Panel3", .Dock = DockStyle.Fill, .BackColor = Color.Green}
        Me.DataGridView1 = New DataGridView() With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Me.DataGridView1.Columns.Add("Column1", "Марка опоры")
        Me.DataGridView1.Columns.Add("Column2", "Тип")
        Me.DataGridView1.Columns.Add("Column3", "Проект")
        Me.Panel3.Controls.Add(Me.DataGridView1)
        Me.TextBox1 = New TextBox() With {.Name = "TextBox1"}
        Me.ComboBox1 = New ComboBox() With {.Name = "ComboBox1"}
        Me.ComboBox2 = New ComboBox() With {.Name = "ComboBox2"}
        Me.ComboBox3 = New ComboBox() With {.Name = "ComboBox3"}
        Me.ComboBox4 = New ComboBox() With {.Name = "ComboBox4"}
        Me.ComboBox5 = New ComboBox() With {.Name = "ComboBox5"}
        Me.ComboBox20 = New ComboBox() With {.Name = "ComboBox20"}
        Me.Button1 = New Button() : Me.Button2 = New Button() : Me.Button3 = New Button()
        Me.Button4 = New Button() : Me.Button5 = New Button() : Me.Button20 = New Button()
        Dim y As Integer = 8
        Me.Panel2.Controls.Add(New Label With {.Text = "Марка опоры", .Location = New Point(8, y + 3), .AutoSize = True, .ForeColor = Color.White})
        Me.TextBox1.SetBounds(120, y, 160, 22)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Dim podpisi() As String = {"Тип", "Цепь", "Проект", "Оттяжка", "Провод", "Стойка"}
        Dim spiski() As ComboBox = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox20}
        Dim sbros() As Button = {Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5, Me.Button20}
        For n = 0 To 5
            y += 30
            Me.Panel2.Controls.Add(New Label With {.Text = podpisi(n), .Location = New Point(8, y + 3), .AutoSize = True, .ForeColor = Color.White})
            spiski(n).SetBounds(120, y, 160, 22)
            sbros(n).SetBounds(284, y, 24, 22)
            sbros(n).Text = "X"
            sbros(n).Name = "Button" & If(n = 5, 20, n + 1)
            sbros(n).Visible = False
            Me.Panel2.Controls.Add(spiski(n))
            Me.Panel2.Controls.Add(sbros(n))
        Next
        Me.CheckBox1 = New CheckBox() : Me.CheckBox2 = New CheckBox() : Me.CheckBox3 = New CheckBox() : Me.CheckBox4 = New CheckBox()
        Me.CheckBox5 = New CheckBox() : Me.CheckBox6 = New CheckBox() : Me.CheckBox7 = New CheckBox() : Me.CheckBox8 = New CheckBox()
        Me.CheckBox9 = New CheckBox() : Me.CheckBox10 = New CheckBox() : Me.CheckBox11 = New CheckBox() : Me.CheckBox12 = New CheckBox()
        Me.CheckBox13 = New CheckBox()
        Dim flazhki() As CheckBox = {Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.CheckBox7,
            Me.CheckBox8, Me.CheckBox9, Me.CheckBox10, Me.CheckBox11, Me.CheckBox12, Me.CheckBox13}
        For n = 0 To 12
            flazhki(n).Text = Флажки(n)
            flazhki(n).Name = "CheckBox" & (n + 1)
            flazhki(n).ForeColor = Color.White
            flazhki(n).SetBounds(If(n < 7, 8, 170), y + 30 + (n Mod 7) * 24, 160, 22)
            Me.Panel2.Controls.Add(flazhki(n))
        Next
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "База_данных_поиск"
        Me.Text = "Поиск опор в базе данных"
    End Sub
End Class
