' Under Mono a tab page that TreeView_AfterSelect takes out of TabControl1 and puts back stays
' undrawn, though it is the one selected; hiding and showing it again, once the topic's pages are
' set, draws it with its content.
Partial Public Class Explorer1
    Private Sub TreeView_AfterSelect_Показать(sender As Object, e As TreeViewEventArgs) Handles TreeView.AfterSelect
        BeginInvoke(New MethodInvoker(Sub()
                                          TabControl1.SelectedTab.Hide()
                                          TabControl1.SelectedTab.Show()
                                      End Sub))
    End Sub
End Class
