' "Новая линия" → "Длины пролётов..." opens the span lengths where they can be seen: the panel
' is a strip at the top of the screen, and the dialog centred on it stood half above the screen
' (its title and first spans out of reach).
Public Class SpanLengthsOnScreenTests
    <Fact>
    Public Sub SpanLengthsFromThePanelStandOnTheScreen()
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        Application.DoEvents()
        Dim top As Integer = Integer.MinValue
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim d = Application.OpenForms.OfType(Of TELREVAN.Длина_пролёта)().FirstOrDefault()
                                       If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                       timer.Stop()
                                       top = d.Top
                                       d.Close()
                                   End Sub
            timer.Start()
            panel.ToolStripMenuItem62.PerformClick()
        End Using
        Assert.InRange(top, Screen.PrimaryScreen.WorkingArea.Top, Screen.PrimaryScreen.WorkingArea.Bottom)
    End Sub
End Class
