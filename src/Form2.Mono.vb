' Under Mono a tab page that the pole check's page buttons (Form2.89.vb) take out of TabControl4 and
' put back, selected while the control is hidden, stays hidden and undrawn; it is shown again when
' the control is.
Partial Public Class Form2
    Private Sub TabControl4_VisibleChanged_Показать(sender As Object, e As EventArgs) Handles TabControl4.VisibleChanged
        If TabControl4.Visible AndAlso TabControl4.SelectedTab IsNot Nothing Then TabControl4.SelectedTab.Show()
    End Sub
End Class
