Public Class ClimateRegionTests
    ' Old mechanical calculation: a city chosen under "Выбрать регион" sets its wind and ice
    ' regions (ПУЭ), and they give the wind speed, pressure and ice wall the calculation reads
    ' (Мурманск: wind VI, 45 m/s, 1250 Pa; ice III, 20 mm); without them it asked for the ice wall.
    <Fact>
    Public Sub CityGivesWindAndIceOfItsRegions()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.ComboBox2.SelectedIndex = f.ComboBox2.Items.IndexOf("Мурманск")
            Assert.Equal("VI", f.ComboBox4.Text)
            Assert.Equal("III", f.ComboBox3.Text)
            Assert.Equal({"45", "1250", "20"}, {f.TextBox4.Text, f.TextBox5.Text, f.TextBox6.Text})
        End Using
    End Sub
End Class
