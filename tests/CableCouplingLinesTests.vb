' The route editor's "Расстановка соединительных муфт" with two lines in the table: each line
' is counted from its own start (KL2's first coupling 90 m on along KL2, not along KL1 and KL2).
Public Class CableCouplingLinesTests
    <Fact>
    Public Sub EachLineCountedFromItsStart()
        Dim g As DataGridView = TELREVAN.My.MyProject.Forms.Кабель_редактор.DataGridView1
        g.Rows.Clear()
        For Each row In {({"KL1", "100"}), ({"KL2", "80"}), ({"KL2", "60"})}
            Dim r = g.Rows.Add()
            g(1, r).Value = True
            g(4, r).Value = row(0)
            g(6, r).Value = "Кабельная линия"
            g(8, r).Value = row(1)
        Next
        Using f As New TELREVAN.Кабель_редактор9()
            f.RASSTANOVKA(90)
        End Using
        Assert.Equal({"Муфту соединительную ставим на расстоянии, м - " & Format(90, "0.0") & " от начала участка!", "",
                      "Муфту соединительную ставим на расстоянии, м - " & Format(10, "0.0") & " от начала участка!"},
                     {g(19, 0).ToolTipText, g(19, 1).ToolTipText, g(19, 2).ToolTipText})
    End Sub
End Class
