' J12 "Результаты на трассу": the results window lists the poles of the drawing, the rows it puts a
' leader at; a segment added in the electrics window has no pole, and ticking it stopped the run.
Public Class ElectricsJ12ResultsTests

    <Fact>
    Public Sub ResultsListOnlyThePolesOfTheDrawing()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            For Each h As String In {"2A", ""}
                Dim r = el.DataGridView1.Rows.Add()
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView1.Item(0, r).Value = If(h = "", "Участок №1", "N-1")
                el.DataGridView1.Item(0, r).Tag = ii
                el.DataGridView100.Item(0, ii).Value = h
            Next
            el.ToolStripButton6.PerformClick()
            Using f = Application.OpenForms.OfType(Of TELREVAN.Электрика_Результаты)().Single()
                Assert.Equal(1, f.DataGridView1.RowCount)
                Assert.Equal("N-1", f.DataGridView1.Item(1, 0).Value)
                Assert.Equal("2A", f.DataGridView1.Item(2, 0).Value)
            End Using
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
