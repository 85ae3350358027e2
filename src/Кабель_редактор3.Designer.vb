<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_редактор3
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
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_редактор3))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox8GS = New System.Windows.Forms.TextBox()
        Me.TextBox7GS = New System.Windows.Forms.TextBox()
        Me.TextBox6GS = New System.Windows.Forms.TextBox()
        Me.TextBox5GS = New System.Windows.Forms.TextBox()
        Me.TextBox4GS = New System.Windows.Forms.TextBox()
        Me.CheckBox3GS = New System.Windows.Forms.CheckBox()
        Me.CheckBox1GS = New System.Windows.Forms.CheckBox()
        Me.CheckBox2GS = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(0, 184)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(254, 29)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "ПРИМЕНИТЬ ДЛЯ ТЕКУЩЕЙ ЯЧЕЙКИ"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(0, 213)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(254, 29)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "ПРИМЕНИТЬ ДЛЯ АКТИВНЫХ ЯЧЕЕК"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox12.Controls.Add(Me.Label49)
        Me.GroupBox12.Controls.Add(Me.Label50)
        Me.GroupBox12.Controls.Add(Me.Label51)
        Me.GroupBox12.Controls.Add(Me.Label52)
        Me.GroupBox12.Controls.Add(Me.Label53)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.TextBox8GS)
        Me.GroupBox12.Controls.Add(Me.TextBox7GS)
        Me.GroupBox12.Controls.Add(Me.TextBox6GS)
        Me.GroupBox12.Controls.Add(Me.TextBox5GS)
        Me.GroupBox12.Controls.Add(Me.TextBox4GS)
        Me.GroupBox12.Controls.Add(Me.CheckBox3GS)
        Me.GroupBox12.Controls.Add(Me.CheckBox1GS)
        Me.GroupBox12.Controls.Add(Me.CheckBox2GS)
        Me.GroupBox12.Controls.Add(Me.PictureBox6)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(254, 180)
        Me.GroupBox12.TabIndex = 76
        Me.GroupBox12.TabStop = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label49.Location = New System.Drawing.Point(220, 95)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(26, 15)
        Me.Label49.TabIndex = 80
        Me.Label49.Text = "мм."
        Me.Label49.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label50.Location = New System.Drawing.Point(146, 56)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(26, 15)
        Me.Label50.TabIndex = 79
        Me.Label50.Text = "мм."
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label51.Location = New System.Drawing.Point(69, 95)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(26, 15)
        Me.Label51.TabIndex = 78
        Me.Label51.Text = "мм."
        Me.Label51.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.Location = New System.Drawing.Point(162, 95)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(23, 15)
        Me.Label52.TabIndex = 77
        Me.Label52.Text = "d="
        Me.Label52.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.White
        Me.Label53.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.Location = New System.Drawing.Point(86, 56)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(23, 15)
        Me.Label53.TabIndex = 76
        Me.Label53.Text = "d="
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.Location = New System.Drawing.Point(9, 95)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(23, 15)
        Me.Label54.TabIndex = 75
        Me.Label54.Text = "d="
        Me.Label54.Visible = False
        '
        'TextBox8GS
        '
        Me.TextBox8GS.BackColor = System.Drawing.Color.Green
        Me.TextBox8GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8GS.ForeColor = System.Drawing.Color.White
        Me.TextBox8GS.Location = New System.Drawing.Point(184, 92)
        Me.TextBox8GS.Name = "TextBox8GS"
        Me.TextBox8GS.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8GS.TabIndex = 56
        Me.TextBox8GS.Text = "720"
        Me.TextBox8GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8GS.Visible = False
        '
        'TextBox7GS
        '
        Me.TextBox7GS.BackColor = System.Drawing.Color.Green
        Me.TextBox7GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7GS.ForeColor = System.Drawing.Color.White
        Me.TextBox7GS.Location = New System.Drawing.Point(109, 53)
        Me.TextBox7GS.Name = "TextBox7GS"
        Me.TextBox7GS.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7GS.TabIndex = 56
        Me.TextBox7GS.Text = "720"
        Me.TextBox7GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6GS
        '
        Me.TextBox6GS.BackColor = System.Drawing.Color.Green
        Me.TextBox6GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6GS.ForeColor = System.Drawing.Color.White
        Me.TextBox6GS.Location = New System.Drawing.Point(32, 92)
        Me.TextBox6GS.Name = "TextBox6GS"
        Me.TextBox6GS.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6GS.TabIndex = 55
        Me.TextBox6GS.Text = "720"
        Me.TextBox6GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6GS.Visible = False
        '
        'TextBox5GS
        '
        Me.TextBox5GS.BackColor = System.Drawing.Color.Green
        Me.TextBox5GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5GS.ForeColor = System.Drawing.Color.White
        Me.TextBox5GS.Location = New System.Drawing.Point(139, 148)
        Me.TextBox5GS.Name = "TextBox5GS"
        Me.TextBox5GS.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5GS.TabIndex = 59
        Me.TextBox5GS.Text = "3"
        Me.TextBox5GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5GS.Visible = False
        '
        'TextBox4GS
        '
        Me.TextBox4GS.BackColor = System.Drawing.Color.Green
        Me.TextBox4GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4GS.ForeColor = System.Drawing.Color.White
        Me.TextBox4GS.Location = New System.Drawing.Point(61, 148)
        Me.TextBox4GS.Name = "TextBox4GS"
        Me.TextBox4GS.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4GS.TabIndex = 54
        Me.TextBox4GS.Text = "3"
        Me.TextBox4GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4GS.Visible = False
        '
        'CheckBox3GS
        '
        Me.CheckBox3GS.AutoSize = True
        Me.CheckBox3GS.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3GS.Location = New System.Drawing.Point(196, 152)
        Me.CheckBox3GS.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3GS.Name = "CheckBox3GS"
        Me.CheckBox3GS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3GS.TabIndex = 55
        Me.CheckBox3GS.UseVisualStyleBackColor = True
        '
        'CheckBox1GS
        '
        Me.CheckBox1GS.AutoSize = True
        Me.CheckBox1GS.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1GS.Location = New System.Drawing.Point(41, 152)
        Me.CheckBox1GS.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1GS.Name = "CheckBox1GS"
        Me.CheckBox1GS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1GS.TabIndex = 55
        Me.CheckBox1GS.UseVisualStyleBackColor = True
        '
        'CheckBox2GS
        '
        Me.CheckBox2GS.AutoSize = True
        Me.CheckBox2GS.Checked = True
        Me.CheckBox2GS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2GS.Enabled = False
        Me.CheckBox2GS.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2GS.Location = New System.Drawing.Point(119, 152)
        Me.CheckBox2GS.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2GS.Name = "CheckBox2GS"
        Me.CheckBox2GS.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2GS.TabIndex = 54
        Me.CheckBox2GS.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.InitialImage = Nothing
        Me.PictureBox6.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(248, 159)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 0
        Me.PictureBox6.TabStop = False
        '
        'Кабель_редактор3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(254, 242)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Кабель_редактор3"
        Me.Text = "Параметры трассы"
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TextBox8GS As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7GS As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6GS As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5GS As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4GS As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3GS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1GS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2GS As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
End Class
