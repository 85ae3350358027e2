' The main window shows no button that no code handles: "Шрифт", "Сохранить" and "Цвет" of the
' tool strip and "Применить" and "Сброс" of the route parameters ("Оформить трасса" reads their
' check boxes) stay hidden.
Public Class OverheadLineRouteCaptionsTests

    <Fact>
    Public Sub UnhandledButtonsAreNotShown()
        Using main As New TELREVAN.Form1()
            Dim shown = CType(main.Controls.Find("ToolStrip3", True).Single(), ToolStrip).Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).Select(Function(i) i.Text).ToList()
            Assert.Contains("ВЛ по полилинии", shown)
            Assert.DoesNotContain("Шрифт", shown)
            Assert.DoesNotContain("Сохранить", shown)
            Assert.DoesNotContain("Цвет", shown)
            Using host As New Form()
                Dim group = main.Controls.Find("GroupBox3", True).Single()
                group.Parent = host
                host.Show()
                Assert.Contains(group.Controls.OfType(Of CheckBox)(), Function(c) c.Visible)
                Assert.Empty(group.Controls.OfType(Of Button)().Where(Function(b) b.Visible))
            End Using
        End Using
    End Sub
End Class
