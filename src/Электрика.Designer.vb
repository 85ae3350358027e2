<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Электрика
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
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridView11 = New System.Windows.Forms.DataGridView()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.DataGridView101 = New System.Windows.Forms.DataGridView()
        Me.DataGridView100 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Добавить участок"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Нагрузки"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Напряжение"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Таблица Ко"
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "РАСЧЁТ"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Результаты на трассу"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBox5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 30)
        Me.Panel1.TabIndex = 1
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Температура воздуха, °C:"
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Location = New System.Drawing.Point(180, 4)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox5.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 55)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(984, 406)
        Me.TabControl1.TabIndex = 2
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.DataGridView10)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "ВЛ 0,4 кВ"
        Me.TabPage2.Controls.Add(Me.DataGridView11)
        Me.TabPage2.Controls.Add(Me.DataGridView101)
        Me.TabPage2.Controls.Add(Me.ComboBox11)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "ВЛ 6-10 кВ"
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.TabIndex = 0
        '
        'DataGridView10, DataGridView101: линии (цепи) трассы
        '
        РАЗМЕТКА(Me.DataGridView10, "DataGridView10", New String() {"№", "Линия", "Uн, В"})
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView10.Height = 90
        РАЗМЕТКА(Me.DataGridView101, "DataGridView101", New String() {"№", "Линия", "Uн, В"})
        Me.DataGridView101.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView101.Height = 90
        '
        'DataGridView1, DataGridView11: участки трассы
        '
        Dim ШАПКА As String() = {"№ участка", "Нагрузка, кВт", "Cos φ", "Длина, м", "Провод", "Ro, Ом/км", "Xo, Ом/км", "Iдоп, А", "Проект", "Nосновных", "Nсоединительных", "Iрасч, А", "Iкз, кА", "Sэк.пл., мм2", "dU, %", "Sжилы", "Косинус", "ТОКИ", "Вид линии", "U, В", ""}
        РАЗМЕТКА(Me.DataGridView1, "DataGridView1", ШАПКА)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        РАЗМЕТКА(Me.DataGridView11, "DataGridView11", ШАПКА)
        Me.DataGridView11.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'DataGridView100: все участки всех линий (36 полей), скрыта
        '
        Dim ПОЛЯ(35) As String
        For i As Integer = 0 To 35
            ПОЛЯ(i) = CStr(i)
        Next
        ПОЛЯ(0) = "Handle" : ПОЛЯ(3) = "Участок" : ПОЛЯ(4) = "Линия" : ПОЛЯ(7) = "Вид линии" : ПОЛЯ(9) = "Провод" : ПОЛЯ(16) = "Длина" : ПОЛЯ(18) = "Нагрузка" : ПОЛЯ(20) = "Cos φ"
        РАЗМЕТКА(Me.DataGridView100, "DataGridView100", ПОЛЯ)
        Me.DataGridView100.Visible = False
        '
        'Электрика
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 461)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DataGridView100)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Электрика"
        Me.Text = "Электрический расчет"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Columns of a grid, one per header; a header "" makes the delete-icon column.
    ''' </summary>
    Private Shared Sub РАЗМЕТКА(ByVal grid As System.Windows.Forms.DataGridView, ByVal name As String, ByVal headers As String())
        grid.Name = name
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.RowHeadersVisible = False
        grid.BackgroundColor = System.Drawing.Color.White
        For Each h As String In headers
            Dim col As System.Windows.Forms.DataGridViewColumn
            If h = "" Then
                col = New System.Windows.Forms.DataGridViewImageColumn() With {.ValuesAreIcons = True}
            Else
                col = New System.Windows.Forms.DataGridViewTextBoxColumn()
            End If
            col.HeaderText = h
            col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            grid.Columns.Add(col)
        Next
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView11 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView101 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView100 As System.Windows.Forms.DataGridView
End Class
