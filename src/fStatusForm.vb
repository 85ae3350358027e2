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
    ' So the window is made, painted and its messages are handled in Finally blocks, which an abort
    ' waits for, and the abort lands in the Sleep between them.
    Protected Overrides Sub CreateHandle()
        Try
        Finally
            MyBase.CreateHandle()
        End Try
    End Sub

    ' Under Mono a second thread that reads the shared connection's events takes the expose event
    ' that the working thread waits for when its grid scrolls, and both hang: there the window is
    ' painted once and reads no events; under Windows each thread has its own queue.
    Private Sub fStatus_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Try
        Finally
            Refresh()
            ProgressBar1.Update()
        End Try
        While Visible
            Threading.Thread.Sleep(40)
            Try
            Finally
                If Not mono Then Application.DoEvents()
            End Try
        End While
    End Sub
End Class
