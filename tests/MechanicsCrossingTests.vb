Public Class MechanicsCrossingTests
    ' Each crossed object the pole editor offers is one that "Добавить пересечение" adds,
    ' with its kind code (0 road … 6 other).
    <Fact>
    Public Sub EachOfferedCrossingIsAdded()
        Dim work As String = Nothing
        Try
            Using p = MechanicsPoleMarkTests.Редактор(1, work)
                For k As Integer = 0 To p.ComboBox6.Items.Count - 1
                    p.ComboBox6.SelectedIndex = k
                    p.Button12.PerformClick()
                Next
                Assert.Equal(p.ComboBox6.Items.Cast(Of String)().ToArray(), Enumerable.Range(0, p.DataGridView51R.RowCount).Select(Function(r) CStr(p.DataGridView51R.Item(0, r).Value)).ToArray())
                Assert.Equal({"0", "1", "2", "3", "4", "5", "6"}, Enumerable.Range(0, p.DataGridView51R.RowCount).Select(Function(r) CStr(p.DataGridView51R.Item(8, r).Value)).ToArray())
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
