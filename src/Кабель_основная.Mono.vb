' Under Mono a tab page that the correction page's timer (TabShow) puts back into TabControl3 where
' the shown page stood (a coupling's section page after a pipe) becomes the selected one but stays
' hidden and undrawn; it is shown once the pages are set.
Partial Public Class Кабель_основная
    Private Sub TabControl3_ControlAdded_Показать(sender As Object, e As ControlEventArgs) Handles TabControl3.ControlAdded
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() If TabControl3.SelectedTab IsNot Nothing Then TabControl3.SelectedTab.Show()))
    End Sub
End Class
