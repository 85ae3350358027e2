' The final specification's "Запас провода" (TextBox19) voids the final specification built with
' it and leaves the preliminary one alone; it cleared the preliminary general specification and
' kept the final one with the older margin's wire length.
Public Class FinalWireMarginTests
    <Fact>
    Public Sub FinalMarginVoidsTheFinalSpecificationOnly()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView5.Rows.Add("1.1", "Самонесущий изолированный провод")
            f.DataGridView13.Rows.Add("1.1", "Самонесущий изолированный провод", "СИП-2 3х35+1х54,6", "НИЛЕД", "м", "498")
            f.TextBox19.Text = "10"
            Assert.Equal(1, f.DataGridView5.RowCount)
            Assert.Equal(0, f.DataGridView13.RowCount)
        End Using
    End Sub
End Class
