' Under Mono a tab page that the correction page's timer (TabShow) puts back into TabControl3 where
' the shown page stood (a coupling's section page after a pipe) becomes the selected one but stays
' hidden and undrawn; it is shown once the pages are set. Under Mono the tool strips' font is larger
' than the one the pipe page's ToolStrip5 was laid out for, so 'БЕЗ ПРИВЯЗКИ' did not fit beside
' 'С ПРИВЯЗКОЙ' and fell into the overflow, white on white. The strip takes the controls' font; the
' button, which the overflow already holds and gives the overflow's font, takes it first, so the
' strip's layout puts it back in its place. Under Mono a RichTextBox breaks no line at a lone CR,
' which the route parameters' report ("Параметры трассы/длина") ends its lines with, so the report
' ran on one line; there its lines end in LF.
Partial Public Class Кабель_основная
    Private Sub Кабель_основная_Load_Труба(sender As Object, e As EventArgs) Handles MyBase.Load
        If Type.GetType("Mono.Runtime") IsNot Nothing Then ToolStripButton18.Font = DefaultFont : ToolStrip5.Font = DefaultFont
    End Sub

    Private Sub RichTextBox2_TextChanged_Строки(sender As Object, e As EventArgs) Handles RichTextBox2.TextChanged
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso RichTextBox2.Text.Contains(vbCr) Then RichTextBox2.Text = RichTextBox2.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
    End Sub

    Private Sub TabControl3_ControlAdded_Показать(sender As Object, e As ControlEventArgs) Handles TabControl3.ControlAdded
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() If TabControl3.SelectedTab IsNot Nothing Then TabControl3.SelectedTab.Show()))
    End Sub
End Class
