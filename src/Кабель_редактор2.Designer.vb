<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_редактор2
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox9, Me.CheckBox10, Me.CheckBox8, Me.TextBox19, Me.TextBox18, Me.TextBox17, Me.Button6, Me.Button5, Me.Button4, Me.CheckBox12, Me.Label1, Me.CheckBox11, Me.TextBox21, Me.TextBox20})
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 140)
        Me.GroupBox3.Text = "Параметры отображения трассы:"
        '
        'ВОЛС над линиями: флажок, смещение, м, и сторона
        '
        Me.CheckBox9.Location = New System.Drawing.Point(6, 20)
        Me.CheckBox9.Size = New System.Drawing.Size(80, 20)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "ВОЛС 1"
        Me.CheckBox9.Visible = False
        Me.CheckBox10.Location = New System.Drawing.Point(92, 20)
        Me.CheckBox10.Size = New System.Drawing.Size(80, 20)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "ВОЛС 2"
        Me.CheckBox8.Location = New System.Drawing.Point(178, 20)
        Me.CheckBox8.Size = New System.Drawing.Size(80, 20)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "ВОЛС 3"
        Me.CheckBox8.Visible = False
        Me.TextBox19.Location = New System.Drawing.Point(6, 44)
        Me.TextBox19.Size = New System.Drawing.Size(44, 22)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Text = "0,5"
        Me.TextBox19.Visible = False
        Me.TextBox18.Location = New System.Drawing.Point(92, 44)
        Me.TextBox18.Size = New System.Drawing.Size(44, 22)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Text = "0,5"
        Me.TextBox18.Visible = False
        Me.TextBox17.Location = New System.Drawing.Point(178, 44)
        Me.TextBox17.Size = New System.Drawing.Size(44, 22)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Text = "0,5"
        Me.TextBox17.Visible = False
        Me.Button6.Location = New System.Drawing.Point(52, 44)
        Me.Button6.Size = New System.Drawing.Size(30, 22)
        Me.Button6.Name = "Button6"
        Me.Button6.Tag = "1"
        Me.Button6.Visible = False
        Me.Button5.Location = New System.Drawing.Point(138, 44)
        Me.Button5.Size = New System.Drawing.Size(30, 22)
        Me.Button5.Name = "Button5"
        Me.Button5.Tag = "1"
        Me.Button5.Visible = False
        Me.Button4.Location = New System.Drawing.Point(224, 44)
        Me.Button4.Size = New System.Drawing.Size(30, 22)
        Me.Button4.Name = "Button4"
        Me.Button4.Tag = "1"
        Me.Button4.Visible = False
        '
        'Линии: вторая и третья, расстояния между линиями, м
        '
        Me.CheckBox12.Location = New System.Drawing.Point(6, 78)
        Me.CheckBox12.Size = New System.Drawing.Size(80, 20)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "Линия 1"
        Me.Label1.Location = New System.Drawing.Point(92, 78)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Линия 2"
        Me.CheckBox11.Location = New System.Drawing.Point(178, 78)
        Me.CheckBox11.Size = New System.Drawing.Size(80, 20)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "Линия 3"
        Me.TextBox21.Location = New System.Drawing.Point(49, 104)
        Me.TextBox21.Size = New System.Drawing.Size(50, 22)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Text = "1"
        Me.TextBox21.Visible = False
        Me.TextBox20.Location = New System.Drawing.Point(135, 104)
        Me.TextBox20.Size = New System.Drawing.Size(50, 22)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Text = "1"
        Me.TextBox20.Visible = False
        '
        'Button2, Button1
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button2.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(264, 29)
        Me.Button2.Text = "ПРИМЕНИТЬ ДЛЯ ТЕКУЩЕЙ ЯЧЕЙКИ"
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(264, 29)
        Me.Button1.Text = "ПРИМЕНИТЬ ДЛЯ АКТИВНЫХ ЯЧЕЕК"
        '
        'Кабель_редактор2
        '
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.ClientSize = New System.Drawing.Size(264, 200)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Кабель_редактор2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Параметры трассы"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
