' "Таблица Ко" on the "ВЛ 6-10 кВ" tab: "ПРИМЕНИТЬ" recalculates that tab's route with the new
' Ko; it recalculated only when the 0,4 kV route had rows, so the 6-10 kV currents stayed as before.
Public Class ElectricsKoHighVoltageTabTests
    <Fact>
    Public Sub KoTableRecalculatesTheHighVoltageRoute()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.TabControl1.SelectedIndex = 1
            Dim r = el.DataGridView11.Rows.Add()
            Dim ii = el.DataGridView100.Rows.Add()
            el.DataGridView11.Item(0, r).Tag = ii
            el.DataGridView11.Item(3, r).Value = "100"
            el.DataGridView100.Item(18, ii).Value = "10 (3ф.);1"
            el.DataGridView100.Item(20, ii).Value = "1"
            el.ELRASCHET()
            Assert.Equal("0,58", el.DataGridView11.Item(11, r).Value)
            Using ko As New TELREVAN.Электрика_Ко With {.VID = 1, .Napr = 10000}
                ko.Show()
                ko.DataGridView1.Rows.Add("1", "0,5")
                ko.Button1.PerformClick()
            End Using
            Assert.Equal("0,29", el.DataGridView11.Item(11, r).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
