''' <summary>
''' Окно штампа листа с 15 полями штампа; Form40 задает заголовок (страница) и показывает его.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Form60
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(900, 220)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Form60"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Штамп"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub
End Class
