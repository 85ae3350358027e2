' The protection zone window: ticking a wire shows its own spacing columns, and no other wire's
' whose number holds its number (wire 1 and wire 10).
Public Class ZoneWireTickTests
    <Fact>
    Public Sub UntickingWireOneKeepsWireTenShown()
        Dim zone As New TELREVAN.Охранная_зона()
        zone.DataGridView2.Columns.Add("S1", "S1, м")
        zone.DataGridView2.Columns.Add("S10", "S10, м")
        zone.DataGridView1.Rows.Add(True, Nothing, "1")
        zone.DataGridView1.Item(1, 0).Value = "A"
        zone.DataGridView1.Item(0, 0).Value = False
        Assert.Equal({False, True}, {zone.DataGridView2.Columns("S1").Visible, zone.DataGridView2.Columns("S10").Visible})
    End Sub
End Class
