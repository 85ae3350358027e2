' The electrics window's Ko table below 1000 V starts as Form2 fills the same table (6 loads:
' 0,51); it started empty, so any number of loads took Ko 1.
Public Class ElectricsLowVoltageKoTableTests
    <Fact>
    Public Sub SixLoadsTakeTheKoOfTheStartingTable()
        Using el As New TELREVAN.Электрика()
            For r As Integer = 0 To 5
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView100.Item(18, ii).Value = "1 (3ф.);1"
                el.DataGridView100.Item(20, ii).Value = "1"
                el.DataGridView1.Item(0, el.DataGridView1.Rows.Add()).Tag = ii
            Next
            el.ELRASCHET()
            ' Iр = 6 kW · 0,51 / 3 / (380 V / √3) = 4,65 A.
            Assert.Equal(Format(6 * 0.51 / 3 * 1000 / (380 / Math.Sqrt(3)), "0.00"), el.DataGridView1.Item(11, 0).Value)
        End Using
    End Sub
End Class
