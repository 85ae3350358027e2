Public Class OldElectricColumnGroupsTests
    ' "Электрический расчет (старый)": the tool strip's "Параметры провода" shows the wire's Ro,
    ' Xo and Iдоп (columns 5-7) and turns green; "Результат", green once РАСЧЕТ shows columns 11-14,
    ' hides them; "Параметры сети" hides the load, cos φ, length and wire. Nothing handled the three.
    <Fact>
    Public Sub ColumnGroupsShownAndHiddenByTheirButtons()
        Using f As New TELREVAN.Form2()
            f.ToolStripButton2.PerformClick()
            Assert.Equal({True, True, True, False}, {5, 6, 7, 8}.Select(Function(c) f.DataGridView1.Columns(c).Visible).ToArray())
            Assert.Equal(Drawing.Color.FromArgb(192, 255, 192), f.ToolStripButton2.BackColor)
            For Each c In {11, 12, 13, 14}
                f.DataGridView1.Columns(c).Visible = True
            Next
            f.ToolStripButton3.BackColor = Drawing.Color.FromArgb(192, 255, 192)
            f.ToolStripButton3.PerformClick()
            f.ToolStripButton6.PerformClick()
            Assert.Equal({True, False, False, False, False, False, False, False, False}, {0, 1, 2, 3, 4, 11, 12, 13, 14}.Select(Function(c) f.DataGridView1.Columns(c).Visible).ToArray())
            Assert.Equal(Drawing.Color.FromArgb(255, 192, 192), f.ToolStripButton3.BackColor)
        End Using
    End Sub
End Class
