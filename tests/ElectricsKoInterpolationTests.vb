' "Таблица Ко": the table applied in the electrics window is read as Form2 reads the same table,
' linear between its rows; 7 loads between the rows (5; 0,8) and (10; 0,6) took 0,8, not 0,72.
Public Class ElectricsKoInterpolationTests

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

' Ko is taken by the number of loads on each phase, a three-phase load counting on all three,
' as Form2 counts them; three one-phase loads, one a phase, took the Ko of three loads on each.
Public Class ElectricsKoPerPhaseTests

    <Fact>
    Public Sub KoCountsTheLoadsOfEachPhase()
        Using el As New TELREVAN.Электрика()
            For Each faza As String In {"1", "2", "3"}
                Dim ii = el.DataGridView100.Rows.Add()
                el.DataGridView100.Item(18, ii).Value = "2 (1ф.№" & faza & ");1"
                el.DataGridView100.Item(20, ii).Value = "1"
                el.DataGridView1.Item(0, el.DataGridView1.Rows.Add()).Tag = ii
            Next
            el.MASKO(0, 0) = "1" : el.MASKO(0, 1) = "1"
            el.MASKO(1, 0) = "3" : el.MASKO(1, 1) = "0,5"
            el.ELRASCHET()
            ' One load on each phase: Ko 1, Iр = 2 kW / (380 V / √3) = 9,12 A.
            Assert.Equal(Format(2000 / (380 / Math.Sqrt(3)), "0.00"), el.DataGridView1.Item(11, 0).Value)
        End Using
    End Sub
End Class
