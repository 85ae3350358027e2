' J12 "РАСЧЁТ" on a drawn line: Iкз is taken over the phase-neutral loop of the route's wire. The
' route's columns 9 and 10 hold the catalogue's numbers of main and connecting wires (4 and 0 for the
' shipped СИП-2), which were read as Ro0 and Xo0 in Ом/км and cut Iкз to a third.
Public Class ElectricsJ12bShortCircuitTests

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
