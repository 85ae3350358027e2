<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ПрофильГНБ_корректировка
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

    ' On the left the new profile: the crossing linked by Button3 (Button2 once linked), its points,
    ' marks, length, cipher and variant, created by Button1. On the right the correction of the profile
    ' open in Activdoc0: scales, shift, diameter and crossings, applied by Button9.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "Номер начальной точки:"
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        '
        'TextBox2
        '
        Me.TextBox2.Text = "1"
        Me.TextBox2.Location = New System.Drawing.Point(200, 10)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        '
        'Label2
        '
        Me.Label2.Text = "Номер конечной точки:"
        Me.Label2.Location = New System.Drawing.Point(10, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        '
        'TextBox3
        '
        Me.TextBox3.Text = "2"
        Me.TextBox3.Location = New System.Drawing.Point(200, 38)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        '
        'Label3
        '
        Me.Label3.Text = "Отметка земли в начале, м:"
        Me.Label3.Location = New System.Drawing.Point(10, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        '
        'TextBox4
        '
        Me.TextBox4.Text = ""
        Me.TextBox4.Location = New System.Drawing.Point(200, 66)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        '
        'Label4
        '
        Me.Label4.Text = "Отметка земли в конце, м:"
        Me.Label4.Location = New System.Drawing.Point(10, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        '
        'TextBox7
        '
        Me.TextBox7.Text = ""
        Me.TextBox7.Location = New System.Drawing.Point(200, 94)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 20)
        '
        'Label5
        '
        Me.Label5.Text = "Длина закрытого перехода, м:"
        Me.Label5.Location = New System.Drawing.Point(10, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        '
        'TextBox8
        '
        Me.TextBox8.Text = ""
        Me.TextBox8.Location = New System.Drawing.Point(200, 122)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(100, 20)
        '
        'Label6
        '
        Me.Label6.Text = "Шифр проекта:"
        Me.Label6.Location = New System.Drawing.Point(10, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        '
        'TextBox6
        '
        Me.TextBox6.Text = ""
        Me.TextBox6.Location = New System.Drawing.Point(200, 150)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        '
        'Label7
        '
        Me.Label7.Text = "Вариант скважины:"
        Me.Label7.Location = New System.Drawing.Point(10, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(200, 178)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(160, 21)
        '
        'CheckBox3
        '
        Me.CheckBox3.Text = "Шкалы друг под другом"
        Me.CheckBox3.Location = New System.Drawing.Point(10, 206)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.AutoSize = True
        '
        'Button3
        '
        Me.Button3.Text = "Привязать закрытый переход"
        Me.Button3.Location = New System.Drawing.Point(10, 234)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(170, 30)
        '
        'Button2
        '
        Me.Button2.Text = "Привязать другой переход"
        Me.Button2.Visible = False
        Me.Button2.Location = New System.Drawing.Point(10, 234)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(170, 30)
        '
        'Button1
        '
        Me.Button1.Text = "Создать"
        Me.Button1.Location = New System.Drawing.Point(190, 234)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(170, 30)
        '
        'Label8
        '
        Me.Label8.Text = "Масштаб вертикальный:"
        Me.Label8.Location = New System.Drawing.Point(380, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        '
        'ComboBox1
        '
        ' The two vertical scales whose bore diameter Button9 sets (item 0 mm/1000, item 1 mm/2000).
        Me.ComboBox1.Items.AddRange(New Object() {"1:100", "1:200"})
        Me.ComboBox1.Text = "1:100"
        Me.ComboBox1.Location = New System.Drawing.Point(580, 10)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 21)
        '
        'Label9
        '
        Me.Label9.Text = "Масштаб горизонтальный:"
        Me.Label9.Location = New System.Drawing.Point(380, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"1:50", "1:100", "1:200", "1:500", "1:1000"})
        Me.ComboBox2.Text = "1:100"
        Me.ComboBox2.Location = New System.Drawing.Point(580, 38)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(100, 21)
        '
        'Label10
        '
        Me.Label10.Text = "Смещение по вертикали, м:"
        Me.Label10.Location = New System.Drawing.Point(380, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        '
        'TextBox5
        '
        Me.TextBox5.Text = "0"
        Me.TextBox5.Location = New System.Drawing.Point(580, 66)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox1
        '
        Me.CheckBox1.Text = "Диаметр скважины, мм:"
        Me.CheckBox1.Location = New System.Drawing.Point(380, 94)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.AutoSize = True
        '
        'TextBox1
        '
        Me.TextBox1.Text = ""
        Me.TextBox1.Location = New System.Drawing.Point(580, 94)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        '
        'CheckBox2
        '
        Me.CheckBox2.Text = "Откорректировать пересечения труб"
        Me.CheckBox2.Location = New System.Drawing.Point(380, 122)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.AutoSize = True
        '
        'Button9
        '
        Me.Button9.Text = "Откорректировать профиль"
        Me.Button9.Location = New System.Drawing.Point(380, 150)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(300, 30)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Location = New System.Drawing.Point(380, 186)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 20)
        '
        'SaveFileDialog1
        '
        '
        'ПрофильГНБ_корректировка
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 279)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Name = "ПрофильГНБ_корректировка"
        Me.Text = "Профиль закрытого перехода"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
