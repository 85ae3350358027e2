<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Длина_пролёта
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

    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        Dim names As String() = {"Нормальный пролёт", "Анкерный пролёт (угловые промежуточные)", "Анкерный пролёт (анкерные)", "Анкерный пролёт (конечные угловые)", _
            "Переходный: нормальный - угловой промежуточный", "Переходный: нормальный - анкерный", "Переходный: нормальный - конечный угловой", _
            "Переходный: усиленный - угловой промежуточный", "Переходный: угловой конечный - угловой промежуточный", "Переходный: усиленный - угловой конечный", _
            "Пролёт 11", "Пролёт до абонента", "Пролёт 13", "Разбивка с одним шагом (0 - разные)"}
        Dim boxes As System.Windows.Forms.TextBox() = New System.Windows.Forms.TextBox(13) {}
        For i = 0 To 13
            boxes(i) = New System.Windows.Forms.TextBox()
            boxes(i).Name = "TextBox" & (i + 1)
            boxes(i).Dock = System.Windows.Forms.DockStyle.Fill
            Dim lab As New System.Windows.Forms.Label()
            lab.Text = names(i) & ", м"
            lab.AutoSize = True
            lab.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.TableLayoutPanel1.Controls.Add(lab, 0, i)
            Me.TableLayoutPanel1.Controls.Add(boxes(i), 1, i)
        Next
        Me.TextBox1 = boxes(0) : Me.TextBox2 = boxes(1) : Me.TextBox3 = boxes(2) : Me.TextBox4 = boxes(3)
        Me.TextBox5 = boxes(4) : Me.TextBox6 = boxes(5) : Me.TextBox7 = boxes(6) : Me.TextBox8 = boxes(7)
        Me.TextBox9 = boxes(8) : Me.TextBox10 = boxes(9) : Me.TextBox11 = boxes(10) : Me.TextBox12 = boxes(11)
        Me.TextBox13 = boxes(12) : Me.TextBox14 = boxes(13)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowCount = 15
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 1, 14)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Применить"
        Me.Button1.AutoSize = True
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Right
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Отмена"
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.AutoSize = True
        '
        'Длина_пролёта
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(520, 440)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Длина_пролёта"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Длины пролётов"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
