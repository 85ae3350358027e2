' The main window's settings and help buttons.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>Settings and service: the catalogue update, the import of a user's catalogue, the colour theme.</summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        Первоначальная_настройки.Show()
    End Sub

    ''' <summary>The help on the main window's topics.</summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Explorer1.Show()
    End Sub
End Class
