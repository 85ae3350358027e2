''' <summary>
''' Окно "Процесс идет...", которое Task_A запускает в своем потоке на время построения. Закрытое
''' пользователем окно (Visible = False) означает отмену команды.
''' </summary>
Public Class Form5
    Inherits fStatus

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
        Me.ControlBox = True
        Me.Text = "Процесс идет... (закройте окно для отмены)"
    End Sub
End Class
