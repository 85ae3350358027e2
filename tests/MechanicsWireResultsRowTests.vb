Public Class MechanicsWireResultsRowTests
    ' Wires set on a pole (its pictures, "ПРИМЕНИТЬ (обе)") clear the check of the span that
    ' pole begins, and no other: after "Проверка провода" on N-1, N-2, N-3, wires set on N-2 leave
    ' the row of N-1 - N-2 and mark its own (they wrote "N-2" over the first row, N-1 - N-2, and
    ' cleared its check).
    <Fact>
    Public Sub WiresOnPoleClearItsOwnCheck()
        Dim work As String = Nothing
        Dim m = ProfileWireTests.Линия({New Object() {0.0, "А1", "N-1"}, New Object() {60.0, "П1", "N-2"}, New Object() {130.0, "А1", "N-3"}}, work)
        Try
            m.ToolStripButton7.PerformClick()
            Dim first As String = CStr(m.DataGridView5R.Item(0, 0).Value) & CStr(m.DataGridView5R.Item(4, 0).Value)
            m.TabControl1.SelectedIndex = 1
            m.DataGridView1P.CurrentCell = m.DataGridView1P.Item(3, 0)
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Механика_провода)().ToList()
                                               timer.Stop()
                                               d.ToolStripButton1.PerformClick()
                                               d.DataGridView50.Item(1, 0).Value = "9000"
                                               d.DataGridView50.Item(3, 0).Value = "СИП-2 3х35+1х54,6 - №1"
                                               d.Button2.PerformClick()
                                           Next
                                       End Sub
                timer.Start()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.PictureBox1, {EventArgs.Empty})
            End Using
            Assert.Equal("N-1 - N-2: СИП-2 3х35+1х54,6Норма", first)
            Assert.Equal(first, CStr(m.DataGridView5R.Item(0, 0).Value) & CStr(m.DataGridView5R.Item(4, 0).Value))
            Assert.Equal({"N-2", "1", ""}, {CStr(m.DataGridView5R.Item(0, 1).Value), CStr(m.DataGridView5R.Item(1, 1).Value), CStr(m.DataGridView5R.Item(4, 1).Value)})
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
