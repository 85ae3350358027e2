<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_проект2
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

    ''' <summary>
    ''' VID tells Кабель_проект_наименование what it does (1/2 chain, 3/4 variant, 5/6 line; odd
    ''' edits NAIMEN, even adds one); NAIMEN is the name it edits and hands back; MOZHNO is 1 once
    ''' a name was accepted.
    ''' </summary>
    Public VID As Integer
    Public NAIMEN As String = ""
    Public MOZHNO As Integer

    ' ComboBox1 chooses the line; one page a list: lines, its laying variants, its chains/cables (and
    ' whether the variant chosen in the variants' list lays them), and the specification of each laying
    ' method of that variant (column 1 holds the name that ToolStripMenuItem7 opens in Редактор_траншеи).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        Dim страницы() As String = {"Линии", "Варианты прокладки", "Цепи/кабели", "Спецификации прокладки"}
        Dim сетки() As DataGridView = {Me.DataGridView1, Me.DataGridView2, Me.DataGridView3, Me.DataGridView4}
        Dim столбцы()() As String = {New String() {"№", "Наименование линии"}, New String() {"№", "Вариант прокладки"},
            New String() {"№", "Наименование цепи/кабеля"}, New String() {"Способ прокладки", "Спецификация"}}
        For i = 0 To 3
            Dim page As New System.Windows.Forms.TabPage(страницы(i))
            сетки(i).Name = "DataGridView" & (i + 1)
            сетки(i).Dock = System.Windows.Forms.DockStyle.Fill
            сетки(i).AllowUserToAddRows = False
            сетки(i).ColumnCount = 2
            сетки(i).Columns(0).HeaderText = столбцы(i)(0)
            сетки(i).Columns(1).HeaderText = столбцы(i)(1)
            сетки(i).Columns(1).AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            сетки(i).Columns(0).ReadOnly = True
            сетки(i).Columns(1).ReadOnly = i < 3
            page.Controls.Add(сетки(i))
            Me.TabControl1.TabPages.Add(page)
        Next
        Me.DataGridView3.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.HeaderText = "В выбранном варианте"})
        Me.DataGridView4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ContextMenuStrip1.Items.Add(Me.ToolStripMenuItem7)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "Открыть спецификацию"
        AddHandler Me.ToolStripMenuItem7.Click, AddressOf Me.ToolStripMenuItem7_Click
        '
        'ToolStrip1: a name added to or renamed in the list of the page shown
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Добавить"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Переименовать"
        '
        'ComboBox1
        '
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'Кабель_проект2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Кабель_проект2"
        Me.Text = "Проект КЛ"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
End Class
