Public Class PoleCheckPagesTests
    ' Old mechanical calculation, "Проверка опоры": "Следующая страница" shows the next page of
    ' the check; under Mono the page put back into the strip stayed hidden, a blank page until
    ' another tab was chosen.
    <Fact>
    Public Sub NextPageIsShown()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.ToolStripMenuItem56.PerformClick()
            f.TabControl2.SelectedTab = f.TabControl2.TabPages.Cast(Of TabPage).First(Function(t) t.Contains(f.TabControl4))
            f.TabControl4.SelectedTab = f.TabPage16
            Application.DoEvents()
            f.Button8.PerformClick()
            Application.DoEvents()
            Assert.Same(f.TabPage17, f.TabControl4.SelectedTab)
            Assert.True(f.TabPage17.Visible)
        End Using
    End Sub
End Class
