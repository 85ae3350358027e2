' The project window (Form10) shows every button of its tool strip, "Штамп" among them, at its
' default size, none left in the overflow.
Public Class PrintingProjectToolbarTests
    <Fact>
    Public Sub EveryProjectButtonOnStrip()
        Using f As New TELREVAN.Form10()
            f.Show()
            Application.DoEvents()
            Assert.All(f.ToolStrip1.Items.Cast(Of ToolStripItem), Sub(b) Assert.Equal(ToolStripItemPlacement.Main, b.Placement))
        End Using
    End Sub
End Class
