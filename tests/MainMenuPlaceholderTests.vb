' The main window's tool strips and right-click menus show no entry that the first commit
' gives neither a caption nor an action ("Пункт N"); such items stay declared for the theme code.
Public Class MainMenuPlaceholderTests
    <Fact>
    Public Sub MenusShowOnlyEntriesWithAnAction()
        Using main As New TELREVAN.Form1()
            Dim shown As New List(Of String)
            Dim walk As Action(Of ToolStripItemCollection) = Nothing
            walk = Sub(items)
                       For Each item As ToolStripItem In items
                           If Not item.Available Then Continue For
                           shown.Add(item.Text)
                           If TypeOf item Is ToolStripDropDownItem Then walk(CType(item, ToolStripDropDownItem).DropDownItems)
                       Next
                   End Sub
            Dim controls As New Queue(Of Control)({main})
            While controls.Count > 0
                Dim c As Control = controls.Dequeue()
                If TypeOf c Is ToolStrip Then walk(CType(c, ToolStrip).Items)
                If c.ContextMenuStrip IsNot Nothing Then walk(c.ContextMenuStrip.Items)
                For Each child As Control In c.Controls
                    controls.Enqueue(child)
                Next
            End While
            Assert.DoesNotContain(shown, Function(t) t.StartsWith("Пункт"))
            Assert.Contains("Паспорт проекта", shown)
            Assert.Contains("Кабельная линия", shown)
        End Using
    End Sub
End Class
