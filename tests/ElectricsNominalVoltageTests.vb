' "Напряжение": the voltage applied in the dialog shows in the line's "Uн, В" column.
Public Class ElectricsNominalVoltageTests

    <Fact>
    Public Sub AppliedVoltageShowsInTheLinesGrid()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.DataGridView10.Rows.Add("1", "VL1")
            Dim ii = el.DataGridView100.Rows.Add()
            Dim r = el.DataGridView1.Rows.Add()
            el.DataGridView1.Item(0, r).Tag = ii
            Using d As New TELREVAN.Электрика_напряжение()
                d.DataGridView4.Rows.Add("1", "VL1", "400")
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal("400", el.DataGridView10.Item(2, 0).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
