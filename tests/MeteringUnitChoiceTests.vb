Public Class MeteringUnitChoiceTests
    ' A subscriber branch's specification offers the metering units that the "Узлы учёта
    ' абонентов" window keeps; the one chosen goes into the subscriber record that Form2 reads.
    <Fact>
    Public Sub SpecificationOffersTheKeptMeteringUnits()
        TELREVAN.My.Settings.Абонент = "Узел учёта А *1*0*^Узел учёта Б *0*2*"
        Dim s = TELREVAN.My.MyProject.Forms.Спецификация
        s.Abonent = "Абоненты]*0*2*"
        s.ABONENTY()
        Assert.Equal({"Узел учёта А ", "Узел учёта Б "}, s.ToolStripComboBox4.Items.Cast(Of String)().ToArray())
    End Sub
End Class
