Public Class MechanicsPoleApplyTests
    ' "ПРИМЕНИТЬ" of the pole editor writes the pole to the profile grid as well, where the
    ' profile editor's rebuild and the wire check read its mark and the wires placed on it.
    <Fact>
    Public Sub AppliedPoleReachesProfileGrid()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            Using p = MechanicsPoleMarkTests.Редактор(2, work)
                p.ComboBox2.Text = "УП1"
                p.ToolStripButton2.PerformClick()
                p.DataGridView51.Item(0, 0).Value = CType(p.DataGridView51.Item(0, 0), DataGridViewComboBoxCell).Items(0)
                p.DataGridView51.Item(1, 0).Value = "Крюк"
                p.DataGridView51.Item(2, 0).Value = "7000"
                p.DataGridView51.Item(3, 0).Value = "300"
                p.Button2.PerformClick()
            End Using
            Assert.Equal({"УП1", "^Крюк*7000*300*1"}, {m.DataGridView2P.Item(3, 3).Value, m.DataGridView2P.Item(3, 5).Tag})
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
