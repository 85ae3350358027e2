''' <summary>
''' Окно "Процесс идет...", которое формы открывают через ShowDialog в своем потоке на время
''' долгой записи в Word или Excel и закрывают, прерывая этот поток. Это окно Form4 с бегущей
''' полосой вместо шагов.
''' </summary>
Public Class fStatus
    Inherits Form4

    Private Sub fStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
    End Sub

    ' The callers show it with ShowDialog on a thread of its own and abort that thread. Under Mono a
    ' modal loop disables every window of the program and stays when its thread is aborted, so it
    ' runs as that thread's own window, as it does under Windows, and is disposed with the thread.
    Public Shadows Function ShowDialog() As DialogResult
        Try
            Application.Run(Me)
        Finally
            Dispose()
        End Try
        Return DialogResult
    End Function
End Class
