' The cable window's pipe page at the size it opens with: "БЕЗ ПРИВЯЗКИ" stands on ToolStrip5
' beside "С ПРИВЯЗКОЙ", where a click reaches it (under Mono it fell into the strip's overflow,
' white on white).
Public Class PipeStripTests
    <Fact>
    Public Sub WithoutBindingButtonTakesTheClick()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(GetType(PipeStripTests).Assembly.Location))
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.TabControl2.SelectedTab = k.TabPage5
            Application.DoEvents()
            Dim b = k.ToolStripButton18.Bounds
            Assert.Same(k.ToolStripButton18, k.ToolStrip5.GetItemAt(b.X + b.Width \ 2, b.Y + b.Height \ 2))
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
