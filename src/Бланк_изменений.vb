''' <summary>
''' Бланк изменений проекта; Form40 ставит его правым краем к указателю.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Бланк_изменений
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Бланк_изменений"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Бланк изменений"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub
End Class
