' The cable window's settings and help buttons.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Первоначальная_настройки.Show()
    End Sub

    ''' <summary>The help PDF, as the route editor's ToolStripButton17 shows it.</summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        Try
            Справка1.Show()
            Справка1.AxAcroPDF1.LoadFile(Application.StartupPath & "\Файлы\" + "Справка ЛЭП ПРО.pdf")
            Справка1.WindowState = FormWindowState.Maximized
        Catch ex As Exception
        End Try
    End Sub
End Class
