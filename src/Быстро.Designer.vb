' Designer part of Быстро: creates and places the quick-edit boxes its code uses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Const DISTANCE As Integer = 10

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Dim menu1 As New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Добавить - Ø"
        menu1.Items.Add(Me.ToolStripMenuItem6)
        Dim boxes() As System.Windows.Forms.TextBox = {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Name = "TextBox" & (i + 1)
            boxes(i).Location = New System.Drawing.Point(10, 20 + i * 28)
            boxes(i).Size = New System.Drawing.Size(260, 22)
            Me.GroupBox1.Controls.Add(boxes(i))
        Next
        Me.TextBox1.ContextMenuStrip = menu1
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Подпись"
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(280, 136)
        Me.Timer1.Interval = 500
        Me.ClientSize = New System.Drawing.Size(296, 152)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Быстро"
        Me.Text = "Быстрая правка"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
