' Under Mono a vertical tool strip lays all the items aligned to its far end on one spot, so that
' the side panel's buttons cover one another but one; there they follow the others from the top,
' in the order they stand in from the bottom.
Partial Public Class Form20
    Private Sub Form20_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        For Each item As ToolStripItem In ToolStrip2.Items.Cast(Of ToolStripItem).Where(Function(i) i.Alignment = ToolStripItemAlignment.Right).Reverse().ToList()
            ToolStrip2.Items.Remove(item)
            item.Alignment = ToolStripItemAlignment.Left
            ToolStrip2.Items.Add(item)
        Next
    End Sub
End Class
