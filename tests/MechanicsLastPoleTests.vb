Public Class MechanicsLastPoleTests
    ' The pole editor at the last pole reads the wires of the span before it (there is no
    ' span after), so it shows the pole's mark and the line's wire, and "ПРИМЕНИТЬ" keeps the mark.
    <Fact>
    Public Sub LastPoleKeepsItsMark()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            Using p = MechanicsPoleMarkTests.Редактор(3, work)
                Assert.Equal("А1", p.ComboBox2.Text)
                Assert.Equal({1, "1"}, {m.DataGridView81.RowCount, m.DataGridView81.Item(4, 0).Value})
                p.Button2.PerformClick()
            End Using
            Assert.Equal("А1", m.DataGridView1P.Item(5, 3).Value)
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
