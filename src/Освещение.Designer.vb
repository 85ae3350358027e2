<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Освещение

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ' The tool strip holds the commands and the spacing of the points; the grid lists the points
    ' along the polyline: column 1 the number (its Tag the block handle), column 2 the pole mark,
    ' column 4 the insertion point; column 0's Tag is 1 on points the split keeps.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.ToolStripButton2 = New ToolStripButton()
        Me.ToolStripButton3 = New ToolStripButton()
        Me.ToolStripButton10 = New ToolStripButton()
        Me.ToolStripButton13 = New ToolStripButton()
        Me.ToolStripButton15 = New ToolStripButton()
        Me.ToolStripButton16 = New ToolStripButton()
        Me.ToolStripTextBox1 = New ToolStripTextBox()
        Me.ToolStripComboBox1 = New ToolStripComboBox()
        Me.ProgressBar1 = New ProgressBar()
        Me.DataGridView1 = New DataGridView()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStripComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Шаг, м", "Не более, м"})
        Me.ToolStripComboBox1.SelectedIndex = 0
        Me.ToolStripTextBox1.Text = "30"
        Me.ToolStripButton1.Text = "Расставить точки"
        Me.ToolStripButton2.Text = "Поделить участок"
        Me.ToolStripButton3.Text = "Расставить опоры"
        Me.ToolStripButton10.Text = "Длина пролёта"
        Me.ToolStripButton13.Text = "Редактор"
        Me.ToolStripButton15.Text = "Поделить ещё"
        Me.ToolStripButton16.Text = "Перерисовать опоры"
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripTextBox1, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton15, Me.ToolStripButton3, Me.ToolStripButton16, Me.ToolStripButton10, Me.ToolStripButton13})
        Me.ToolStripButton15.Overflow = ToolStripItemOverflow.Always
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Columns.Add("Column1", "")
        Me.DataGridView1.Columns.Add("Column2", "№ точки")
        Me.DataGridView1.Columns.Add("Column3", "Марка опоры")
        Me.DataGridView1.Columns.Add("Column4", "Примечание")
        Me.DataGridView1.Columns.Add("Column5", "Точка")
        Me.DataGridView1.Columns(0).Visible = False
        Me.DataGridView1.Columns(1).ReadOnly = True
        Me.DataGridView1.Columns(4).Visible = False
        Me.DataGridView1.Dock = DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = DockStyle.Bottom
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Visible = False
        '
        'Освещение
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "Освещение"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Освещение"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents ToolStripButton13 As ToolStripButton
    Friend WithEvents ToolStripButton15 As ToolStripButton
    Friend WithEvents ToolStripButton16 As ToolStripButton
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ProgressBar1 As ProgressBar
End Class
