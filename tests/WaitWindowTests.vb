' The "Процесс идет..." windows of the long commands: the statements start StartForm on a thread of
' its own and end it with Thread.Abort; the drawing commands and the route editor do the same with
' Task_A (Form5).
Public Class WaitWindowTests
    Private Shared Function Opened() As Integer
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form)().Count(Function(f) TypeOf f Is TELREVAN.Form4)
    End Function

    ' Ten wait windows started and aborted as the commands do (every third aborted at once, as a
    ' command that fails early does) close with their threads, keep no thread that holds the
    ' program open, and leave Mono's X11 connection, which every window shares, without an error.
    <Fact>
    Public Sub AbortedWaitWindowsCloseWithTheirThreads()
        Dim log As New IO.StringWriter()
        Dim out As IO.TextWriter = Console.Out
        Console.SetOut(log)
        Try
            Using main As New TELREVAN.Form1()
                Dim startForm = GetType(TELREVAN.Form1).GetMethod("StartForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Dim threads As New List(Of Threading.Thread)
                For i As Integer = 1 To 10
                    Dim thread1 As Threading.Thread
                    If i Mod 2 = 0 Then
                        thread1 = New Threading.Thread(CType([Delegate].CreateDelegate(GetType(Threading.ThreadStart), main, startForm), Threading.ThreadStart))
                    Else
                        thread1 = New Threading.Thread(AddressOf main.Task_A)
                        thread1.IsBackground = True
                        thread1.SetApartmentState(Threading.ApartmentState.STA)
                    End If
                    thread1.Start()
                    Dim until As Date = Now.AddMilliseconds(If(i Mod 3 = 0, 0, 400))
                    While Now < until
                        Application.DoEvents()
                    End While
                    thread1.Abort()
                    threads.Add(thread1)
                Next
                For Each t In threads
                    Assert.True(t.Join(5000))
                Next
                Assert.Equal(0, Opened())
            End Using
        Finally
            Console.SetOut(out)
        End Try
        Assert.DoesNotContain("X11 Error", log.ToString())
    End Sub
End Class
