''' <summary>
''' Окно "Процесс идет...", которое формы открывают через ShowDialog в своем потоке на время
''' долгой записи в Word или Excel и закрывают, прерывая этот поток. Это окно Form4 с бегущей
''' полосой вместо шагов.
''' </summary>
Public Class fStatus
    Inherits Form4

    Private Sub fStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ' The thread that shows it never keeps the program running.
        Threading.Thread.CurrentThread.IsBackground = True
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

    ' All the program's windows share Mono's one X11 connection: an abort that lands while this
    ' window is made or painted leaves that connection broken (BadWindow errors, other windows gone).
    ' So the window is made and its messages are handled in Finally blocks, which an abort waits
    ' for, and the abort lands in the Sleep between them.
    Protected Overrides Sub CreateHandle()
        Try
        Finally
            MyBase.CreateHandle()
        End Try
    End Sub

    Private Sub fStatus_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        While Visible
            Threading.Thread.Sleep(40)
            Try
            Finally
                Application.DoEvents()
            End Try
        End While
    End Sub
End Class
