Public Class WorkVolumesBlankRowTests
    ' The work volumes ("Объемы работ"): a blank row put in with the insert button under 1.1 is
    ' deleted by the delete button and by a click in its column 5, and the numbers 1.1 and 1.2
    ' around it stay; it was kept, as its empty number could not be read.
    <Fact>
    Public Sub InsertedBlankRowIsDeleted()
        Using f As New TELREVAN.Form2()
            f.Show()
            Dim g = f.DataGridView33
            g.Rows.Add("1", "Раздел А")
            g(1, 0).Style.BackColor = Drawing.Color.FromArgb(255, 192, 192)
            g.Rows.Add("1.1", "а")
            g.Rows.Add("1.2", "б")
            For Each udalit As Action In {Sub() f.ToolStripButton57.PerformClick(),
                                          Sub() GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(5, 2)})}
                g.CurrentCell = g(1, 1)
                f.ToolStripButton56.PerformClick()
                Assert.Equal(4, g.RowCount)
                g.CurrentCell = g(1, 2)
                udalit()
                Assert.Equal({"1", "1.1", "1.2"}, Enumerable.Range(0, g.RowCount).Select(Function(r) CStr(g(0, r).Value)).ToArray())
            Next
        End Using
    End Sub

    ' A blank row put in under 1.1 moves down under 1.2 with the move-down button; it stayed.
    <Fact>
    Public Sub InsertedBlankRowMovesDown()
        Using f As New TELREVAN.Form2()
            f.Show()
            Dim g = f.DataGridView33
            g.Rows.Add("1.1", "а")
            g.Rows.Add("1.2", "б")
            g.CurrentCell = g(1, 0)
            f.ToolStripButton56.PerformClick()
            g.CurrentCell = g(1, 1)
            f.ToolStripButton54.PerformClick()
            Assert.Equal({"а", "б", Nothing}, Enumerable.Range(0, g.RowCount).Select(Function(r) CStr(g(1, r).Value)).ToArray())
        End Using
    End Sub
End Class
