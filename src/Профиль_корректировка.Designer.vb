<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Профиль_корректировка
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

    ' The correction of the route profile open in Activdoc0: scales, the cable's shift, the depths
    ' set by hand (each box opens with its check box), cipher and fill height, applied by Button9.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "Масштаб вертикальный:"
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"1:50", "1:100", "1:200", "1:500", "1:1000"})
        Me.ComboBox1.Text = "1:50"
        Me.ComboBox1.Location = New System.Drawing.Point(250, 10)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 21)
        '
        'Label2
        '
        Me.Label2.Text = "Масштаб горизонтальный:"
        Me.Label2.Location = New System.Drawing.Point(10, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"1:50", "1:100", "1:200", "1:500", "1:1000"})
        Me.ComboBox2.Text = "1:500"
        Me.ComboBox2.Location = New System.Drawing.Point(250, 38)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(100, 21)
        '
        'Label3
        '
        Me.Label3.Text = "Смещение кабеля по вертикали, м:"
        Me.Label3.Location = New System.Drawing.Point(10, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        '
        'TextBox1
        '
        Me.TextBox1.Text = "0"
        Me.TextBox1.Location = New System.Drawing.Point(250, 66)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox1
        '
        Me.CheckBox1.Text = "Глубина кабеля, м:"
        Me.CheckBox1.Location = New System.Drawing.Point(10, 94)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.AutoSize = True
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.BackColor = System.Drawing.Color.Green
        Me.TextBox2.Location = New System.Drawing.Point(250, 94)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox2
        '
        Me.CheckBox2.Text = "Глубина траншеи, м:"
        Me.CheckBox2.Location = New System.Drawing.Point(10, 122)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.AutoSize = True
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.BackColor = System.Drawing.Color.Green
        Me.TextBox3.Location = New System.Drawing.Point(250, 122)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox3
        '
        Me.CheckBox3.Text = "Глубина муфты, м:"
        Me.CheckBox3.Location = New System.Drawing.Point(10, 150)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.AutoSize = True
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.BackColor = System.Drawing.Color.Green
        Me.TextBox4.Location = New System.Drawing.Point(250, 150)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox4
        '
        Me.CheckBox4.Text = "Глубина футляра, м:"
        Me.CheckBox4.Location = New System.Drawing.Point(10, 178)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.AutoSize = True
        '
        'TextBox5
        '
        Me.TextBox5.Enabled = False
        Me.TextBox5.BackColor = System.Drawing.Color.Green
        Me.TextBox5.Location = New System.Drawing.Point(250, 178)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        '
        'Label4
        '
        Me.Label4.Text = "Шифр проекта:"
        Me.Label4.Location = New System.Drawing.Point(10, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(250, 206)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        '
        'Label5
        '
        Me.Label5.Text = "Высота подсыпки, м:"
        Me.Label5.Location = New System.Drawing.Point(10, 237)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        '
        'TextBox7
        '
        Me.TextBox7.Text = "0,1"
        Me.TextBox7.Location = New System.Drawing.Point(250, 234)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox5
        '
        Me.CheckBox5.Text = "Пересчитать отметки точек"
        Me.CheckBox5.Location = New System.Drawing.Point(10, 262)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.AutoSize = True
        '
        'Button9
        '
        Me.Button9.Text = "Откорректировать профиль"
        Me.Button9.Location = New System.Drawing.Point(10, 290)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(340, 30)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 326)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(340, 20)
        '
        'Профиль_корректировка
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 356)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Name = "Профиль_корректировка"
        Me.Text = "Корректировка профиля трассы"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
