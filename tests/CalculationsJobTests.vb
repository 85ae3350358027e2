Public Class CalculationsJobTests
    ' J3, grounding ("Расчет заземления"): a contour 10 x 5 m of rods 14 mm x 1,5 m (k1 = 1,5) in
    ' soil of 100 over 60 Ом·м (upper layer 1 m, depth 0,5 m), strip 50 mm (k2 = 2), Rн = 10 Ом:
    ' ρ = 69,23, Rв = 62,47, Rг = 30,39 (nг = 0,27), rods' share 30,39·10/20,39 = 14,90 Ом. Their
    ' count takes the rods' contour coefficient: 10 rods, nв = 0,55 (10·0,55·14,90 > 62,47), so
    ' 62,47/(14,90·0,55) = 7,6, 8 rods; the strip's table (nв = 0,27, 16 rods) is not theirs.
    <Fact>
    Public Sub GroundingContourCountsRodsByTheRodsCoefficient()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.Show()
            f.ComboBox35.SelectedIndex = 0 : f.ComboBox36.SelectedIndex = 0 : f.ComboBox350.SelectedIndex = 0
            f.TextBox60.Text = "10" : f.TextBox61.Text = "1" : f.TextBox62.Text = "100" : f.TextBox63.Text = "60"
            f.TextBox64.Text = "14" : f.TextBox70.Text = "1,5" : f.TextBox65.Text = "1,5"
            f.TextBox67.Text = "50" : f.TextBox68.Text = "0,5" : f.TextBox66.Text = "2"
            f.TextBox71.Text = "10" : f.TextBox69.Text = "5"
            f.ToolStripButton41.PerformClick()
            Assert.Equal({"62,47 Ом", "30,39 Ом", "14,90 Ом"}, {f.Label236.Text, f.Label242.Text, f.Label247.Text})
            Assert.Equal("8", f.Label248.Text)
            Assert.Equal(": где, nв = 0,55", f.Label249.Text)
        End Using
    End Sub
End Class
