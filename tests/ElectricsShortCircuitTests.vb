' "РАСЧЁТ" on a drawn line: Iкз is taken over the phase-neutral loop of the route's wire. The
' route's columns 9 and 10 hold the catalogue's numbers of main and connecting wires (4 and 0 for the
' shipped СИП-2), which were read as Ro0 and Xo0 in Ом/км and cut Iкз to a third.
Public Class ElectricsShortCircuitTests

    <Fact>
    Public Sub ShortCircuitCurrentIsNotTakenFromTheWireCounts()
        Using el As New TELREVAN.Электрика()
            For Each dlina As String In {"0", "40"}
                Dim r = el.DataGridView1.Rows.Add()
                el.DataGridView1.Item(0, r).Tag = el.DataGridView100.Rows.Add()
                el.DataGridView1.Item(3, r).Value = dlina
                el.DataGridView1.Item(5, r).Value = "0,868"
                el.DataGridView1.Item(6, r).Value = "0,0802"
                el.DataGridView1.Item(9, r).Value = "4"
                el.DataGridView1.Item(10, r).Value = "0"
            Next
            el.ELRASCHET()
            Assert.Equal(Format(380 / Math.Sqrt(3) / (2 * 0.04 * Math.Sqrt(0.868 ^ 2 + 0.0802 ^ 2)) / 1000, "0.000"), el.DataGridView1.Item(12, 1).Value)
        End Using
    End Sub
End Class

' On a line with a subscriber branch: the branch pole ("Ответвительная линия") is a side row (Tag 1,
' as Электрика_нагрузки takes it) of its own span; it carried the loads of the line beyond it, and its
' span and drop were added to the line's poles after it.
Public Class ElectricsSubscriberBranchTests

    <Fact>
    Public Sub SubscriberBranchIsASideRowOfTheLine()
        Using el As New TELREVAN.Электрика()
            Dim rows = {({"0", "", "0"}), ({"40", "", "0"}), ({"20", "15 (3ф.);1", "1"}), ({"40", "10 (3ф.);1", "0"})}
            For Each row In rows
                Dim r = el.DataGridView1.Rows.Add()
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView1.Item(0, r).Tag = ii
                el.DataGridView1.Item(3, r).Value = row(0)
                el.DataGridView1.Item(5, r).Value = "0,868"
                el.DataGridView1.Item(6, r).Value = "0,0802"
                el.DataGridView1.Item(8, r).Tag = CInt(row(2))
                el.DataGridView100.Item(18, ii).Value = row(1)
                el.DataGridView100.Item(20, ii).Value = "0,9"
            Next
            el.ELRASCHET()
            Dim i3f = Function(p As Double) Format(p * 1000 / (Math.Sqrt(3) * 380 * 0.9), "0.00")
            Assert.Equal(i3f(15), el.DataGridView1.Item(11, 2).Value)
            Assert.Equal(i3f(10), el.DataGridView1.Item(11, 3).Value)
            Assert.Equal(i3f(25), el.DataGridView1.Item(11, 1).Value)
            Assert.Equal(Format(380 / Math.Sqrt(3) / (2 * 0.08 * Math.Sqrt(0.868 ^ 2 + 0.0802 ^ 2)) / 1000, "0.000"), el.DataGridView1.Item(12, 3).Value)
        End Using
    End Sub
End Class
