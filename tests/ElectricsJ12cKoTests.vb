' J12 "Таблица Ко": the table applied in the electrics window is read as Form2 reads the same table,
' linear between its rows; 7 loads between the rows (5; 0,8) and (10; 0,6) took 0,8, not 0,72.
Public Class ElectricsJ12cKoTests

    <Fact>
    Public Sub KoIsInterpolatedBetweenTheRowsOfTheTable()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            For r As Integer = 0 To 6
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView100.Item(18, ii).Value = "1 (3ф.);1"
                el.DataGridView100.Item(20, ii).Value = "1"
                el.DataGridView1.Item(0, el.DataGridView1.Rows.Add()).Tag = ii
            Next
            Using ko As New TELREVAN.Электрика_Ко With {.VID = 1, .Napr = 380}
                ko.DataGridView1.Rows.Add("5", "0,8")
                ko.DataGridView1.Rows.Add("10", "0,6")
                ko.Show()
                ko.Button1.PerformClick()
            End Using
            ' Iр = 7 kW · 0,72 / 3 / (380 V / √3) = 7,66 A.
            Assert.Equal(Format(7 * 0.72 / 3 * 1000 / (380 / Math.Sqrt(3)), "0.00"), el.DataGridView1.Item(11, 0).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
