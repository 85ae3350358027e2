''' <summary>
''' Окно "Процесс идет...", которое Task_A запускает в своем потоке на время построения. Закрытое
''' пользователем окно (Visible = False) означает отмену команды.
''' </summary>
Public Class Form5
    Inherits fStatus

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Under Mono the window reads no events while the command works (fStatus), so there it
        ' can't be closed to cancel.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Exit Sub
        Me.ControlBox = True
        Me.Text = "Процесс идет... (закройте окно для отмены)"
    End Sub
End Class
