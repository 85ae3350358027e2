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
End Class
