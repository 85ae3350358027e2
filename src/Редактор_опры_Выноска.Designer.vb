<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Редактор_опры_Выноска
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
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(12, 12)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Text = "Подпись провода"
        Me.Controls.Add(Me.CheckBox1)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(12, 40)
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Text = "Номер ответвления"
        Me.Controls.Add(Me.CheckBox2)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Высота текста:"
        Me.Controls.Add(Me.Label1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(110, 69)
        Me.TextBox1.Width = 80
        Me.Controls.Add(Me.TextBox1)
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(12, 100)
        Me.Button1.AutoSize = True
        Me.Button1.Text = "Выноска ВКЛ!"
        Me.Controls.Add(Me.Button1)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 140)
        Me.Name = "Редактор_опры_Выноска"
        Me.Text = "Выноска"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
