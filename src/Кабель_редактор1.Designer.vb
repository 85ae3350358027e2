<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_редактор1
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DataGridView100 = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 50)
        Me.GroupBox1.Text = "Вариант трассы:"
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Name = "ComboBox1"
        '
        'DataGridView100: отметка, наименование линии, длина, вид муфты
        '
        Me.DataGridView100.AllowUserToResizeRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.HeaderText = "", .Width = 25})
        Me.DataGridView100.Columns.Add("Column1", "Наименование линий")
        Me.DataGridView100.Columns.Add("Column2", "L, м")
        Me.DataGridView100.Columns.Add("Column3", "Муфта")
        Me.DataGridView100.Columns(1).AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridView100.Columns(2).Width = 60
        Me.DataGridView100.Columns(3).Width = 60
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(300, 29)
        Me.Button1.Text = "ПРИМЕНИТЬ"
        '
        'Кабель_редактор1
        '
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.ClientSize = New System.Drawing.Size(300, 320)
        Me.Controls.Add(Me.DataGridView100)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Кабель_редактор1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Наименование линий/цепей"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView100 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
