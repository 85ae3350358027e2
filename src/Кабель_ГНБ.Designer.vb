<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_ГНБ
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

    ' Button2 lays one rod toward each picked point, Button5 as many rods as reach it; Button4
    ' adds one rod at the slope step chosen in ComboBox10 (even items down, odd items up).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(10, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(300, 30)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Скважина: одна штанга на точку"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(10, 45)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(300, 30)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "Скважина: штанги до точки"
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Items.AddRange(New Object() {"Угол =1% (ВНИЗ)", "Угол =1% (ВВЕРХ)", "Угол =2% (ВНИЗ)", "Угол =2% (ВВЕРХ)", "Угол =3% (ВНИЗ)", "Угол =3% (ВВЕРХ)", "Угол =4% (ВНИЗ)", "Угол =4% (ВВЕРХ)", "Угол =5% (ВНИЗ)", "Угол =5% (ВВЕРХ)", "Угол =6% (ВНИЗ)", "Угол =6% (ВВЕРХ)", "Угол =7% (ВНИЗ)", "Угол =7% (ВВЕРХ)", "Угол =8% (ВНИЗ)", "Угол =8% (ВВЕРХ)", "Угол =9% (ВНИЗ)", "Угол =9% (ВВЕРХ)", "Угол =10% (ВНИЗ)", "Угол =10% (ВВЕРХ)"})
        Me.ComboBox10.Location = New System.Drawing.Point(10, 85)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox10.TabIndex = 2
        Me.ComboBox10.SelectedIndex = 0
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(165, 80)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(145, 30)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Добавить штангу"
        '
        'Кабель_ГНБ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 120)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.Button4)
        Me.Name = "Кабель_ГНБ"
        Me.Text = "Скважина ГНБ"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
End Class
