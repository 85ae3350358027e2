<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Кабель_редактор4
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

    ''' <summary>Adds a label and its text box as one row of the layout table.</summary>
    Private Sub Stroka(label As String, box As TextBox, name As String)
        box.Name = name
        box.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = label, .Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft})
        Me.TableLayoutPanel1.Controls.Add(box)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(340, 300)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"Трубный блок", "Труба под дорогой", "Труба с футляром"})
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label() With {.Text = "Тип:", .Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft})
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Text = "2-я линия"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Text = "3-я линия"
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox23)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox22)
        Stroka("Диаметр трубы, мм:", Me.TextBox40, "TextBox40")
        Stroka("Расстояние до 2-й линии, мм:", Me.TextBox45, "TextBox45")
        Stroka("Расстояние до 3-й линии, мм:", Me.TextBox43, "TextBox43")
        Stroka("Длина плит, установленная, м:", Me.TextBox46, "TextBox46")
        Stroka("Длина футляра, установленная, м:", Me.TextBox42, "TextBox42")
        Stroka("Диаметр футляра, мм:", Me.TextBox48, "TextBox48")
        Stroka("Длина автодороги/плит по плану, м:", Me.TextBox47, "TextBox47")
        Stroka("Длина футляра по плану, м:", Me.TextBox41, "TextBox41")
        Me.TextBox47.ReadOnly = True
        Me.TextBox41.ReadOnly = True
        '
        'Button2, Button1
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(340, 29)
        Me.Button2.Text = "ПРИМЕНИТЬ ДЛЯ ТЕКУЩЕЙ ЯЧЕЙКИ"
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(340, 29)
        Me.Button1.Text = "ПРИМЕНИТЬ ДЛЯ АКТИВНЫХ ЯЧЕЕК"
        '
        'Кабель_редактор4
        '
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.ClientSize = New System.Drawing.Size(340, 360)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Кабель_редактор4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Параметры трубы"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
