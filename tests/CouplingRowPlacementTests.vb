' "Расстановка соединительных муфт" after a coupling was inserted: the coupling row (the cable
' from the coupling on, which "Вставить муфту в файл" splits as a cable line) takes the next
' coupling one construction length after it; it was passed over like a crossing, so a 200 m line
' with a coupling at 80 m never got its second one at 160 m.
Public Class CouplingRowPlacementTests
    <Fact>
    Public Sub NextCouplingCountedFromCouplingRow()
        Dim g As DataGridView = TELREVAN.My.MyProject.Forms.Кабель_редактор.DataGridView1
        g.Rows.Clear()
        For Each row In {({"Кабельная линия", "80"}), ({"Муфта", "120"})}
            Dim r = g.Rows.Add()
            g(1, r).Value = True
            g(4, r).Value = "KL1"
            g(6, r).Value = row(0)
            g(8, r).Value = row(1)
        Next
        Using f As New TELREVAN.Кабель_редактор9()
            f.RASSTANOVKA(80)
        End Using
        Assert.Equal({"", "Муфту соединительную ставим на расстоянии, м - " & Format(80, "0.0") & " от начала участка!"},
                     {g(19, 0).ToolTipText, g(19, 1).ToolTipText})
    End Sub
End Class
