<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Редактор_опоры_дополнительно
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn112 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn27 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SuspendLayout()
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Добавить"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Text = "Дополнительная абонентская опора"
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Номер опоры:"
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Label2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Width = 150
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Марка опоры:"
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Label1)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Width = 200
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = ""
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.Visible = False
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox1)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "ДОБАВИТЬ"
        Me.Button1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Button1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Опора"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.Height = 30
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel4)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "С проводом (ответвление)"
        Me.CheckBox2.AutoSize = True
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBox2)
        Me.DataGridViewTextBoxColumn112.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.Column31.HeaderText = "Марка"
        Me.Column31.Name = "Column31"
        Me.Column5.HeaderText = "Атрибуты"
        Me.Column5.Name = "Column5"
        Me.DataGridViewTextBoxColumn114.HeaderText = "Свойства"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.Column1.HeaderText = "Блок"
        Me.Column1.Name = "Column1"
        Me.DataGridViewImageColumn27.HeaderText = ""
        Me.DataGridViewImageColumn27.Name = "DataGridViewImageColumn27"
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn112, Me.Column31, Me.Column5, Me.DataGridViewTextBoxColumn114, Me.Column1, Me.DataGridViewImageColumn27})
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 220)
        Me.Name = "Редактор_опоры_дополнительно"
        Me.Text = "Дополнительная опора"
        Me.Column5.Visible = False
        Me.DataGridViewTextBoxColumn114.Visible = False
        Me.Column1.Visible = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
