' Makes two toolbar buttons stand in for others on this form: ToolStripButton15 clicks
' ToolStripButton2, and ToolStripButton16 zeroes Form1.OTVETVLEN, then clicks ToolStripButton3.
' Any exception from either is silently discarded.
Partial Public Class Освещение
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            ToolStripButton2.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Try
            ' Set before the forwarded click, so code run by ToolStripButton3's click already sees
            ' 0.
            Form1.OTVETVLEN = 0
            ToolStripButton3.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

End Class
