<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_спецификация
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

    ' One tab a grid; each grid has as many columns as the code indexes.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView13 = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView130 = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridView100 = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.DataGridView81 = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton("Добавить позицию")
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.ColumnCount = 15
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Спецификация"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView6.ColumnCount = 15
        Me.DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridView6)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Ведомость объёмов работ"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        '
        'DataGridView13
        '
        Me.DataGridView13.AllowUserToAddRows = False
        Me.DataGridView13.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView13.ColumnCount = 13
        Me.DataGridView13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView13.Name = "DataGridView13"
        Me.DataGridView13.RowHeadersVisible = False
        Me.DataGridView13.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DataGridView13)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Слои"
        Me.TabControl1.Controls.Add(Me.TabPage3)
        '
        'DataGridView130
        '
        Me.DataGridView130.AllowUserToAddRows = False
        Me.DataGridView130.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView130.ColumnCount = 13
        Me.DataGridView130.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView130.Name = "DataGridView130"
        Me.DataGridView130.RowHeadersVisible = False
        Me.DataGridView130.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DataGridView130)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Слои (вставка)"
        Me.TabControl1.Controls.Add(Me.TabPage4)
        '
        'DataGridView100
        '
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.ColumnCount = 13
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DataGridView100)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Формулы"
        Me.TabControl1.Controls.Add(Me.TabPage5)
        '
        'DataGridView81
        '
        Me.DataGridView81.AllowUserToAddRows = False
        Me.DataGridView81.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView81.ColumnCount = 2
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridView81.Columns.Add(Me.DataGridViewComboBoxColumn1)
        Me.DataGridView81.Columns.Add("Column3", "")
        Me.DataGridView81.Columns.Add("Column4", "")
        Me.DataGridView81.Columns.Add("Column5", "")
        Me.DataGridView81.Columns.Add("Column6", "")
        Me.DataGridView81.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView81.Name = "DataGridView81"
        Me.DataGridView81.RowHeadersVisible = False
        Me.DataGridView81.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.DataGridView81)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "Составные позиции"
        Me.TabControl1.Controls.Add(Me.TabPage6)
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView8.ColumnCount = 2
        Me.DataGridView8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.RowHeadersVisible = False
        Me.DataGridView8.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.DataGridView8)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Параметры"
        Me.TabControl1.Controls.Add(Me.TabPage7)
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'Кабель_спецификация
        '
        For Each g As System.Windows.Forms.DataGridView In {Me.DataGridView3, Me.DataGridView6}
            Dim заголовки() As String = {"№", "Наименование", "Показать", "S, м²", "Кол-во", "Ед. изм.", "", "Объем работ", "В проект", "", "", "", "", "Вид", ""}
            For c = 0 To 14
                g.Columns(c).HeaderText = заголовки(c)
            Next
        Next
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Позиция каталога в открытую вкладку"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.Name = "Кабель_спецификация"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Спецификация кабельной линии"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView13 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView130 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView100 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView81 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView8 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
