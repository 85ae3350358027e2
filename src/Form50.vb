''' <summary>
''' Окно штампа листа с 18 полями штампа; Form40 задает заголовок (приложение, страница) и показывает его.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Form50
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(900, 260)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Form50"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Штамп"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub
End Class
