' On load, tints the form and its group box according to a shared style setting, then starts the
' timer and sets a menu item's caption.
Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem

    Private Sub Быстро_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Style value 1 gives dark grey and 2 gives maroon; any other value leaves the
            ' designer colors unchanged.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
                Me.GroupBox1.BackColor = Color.FromArgb(64, 64, 64)
            End If

            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                Me.GroupBox1.BackColor = Color.Maroon
            End If
        Catch ex As Exception

        End Try

        Try
            ' Enabling the timer at load starts its Tick events for this form.
            Timer1.Enabled = True

            ToolStripMenuItem6.Text = "Добавить - " + ChrW(216)
        Catch ex As Exception
        End Try

    End Sub

End Class
