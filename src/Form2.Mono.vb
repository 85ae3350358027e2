' Under Mono a tab page that the pole check's page buttons (Form2.TabShow-Button18_Click.vb) take out of TabControl4 and
' put back, selected while the control is hidden, stays hidden and undrawn; it is shown again when
' the control is. Under Mono the items aligned to the strip's far end also cover ToolStrip2's overflow
' button, save for a sliver, so the older electric calculation's 'Дополнительные функции' that the
' strip puts in its overflow can hardly be opened; the strip keeps room for the button at its end.
' The two functions' icons are blank placeholders, so they show their names instead.
Partial Public Class Form2
    Private Sub Form2_Load_Переполнение(sender As Object, e As EventArgs) Handles MyBase.Load
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        ToolStrip2.Padding = New Padding(0, 0, 16, 0)
        ToolStripButton27.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButton9.DisplayStyle = ToolStripItemDisplayStyle.Text
    End Sub

    Private Sub TabControl4_VisibleChanged_Показать(sender As Object, e As EventArgs) Handles TabControl4.VisibleChanged
        If TabControl4.Visible AndAlso TabControl4.SelectedTab IsNot Nothing Then TabControl4.SelectedTab.Show()
    End Sub
End Class
