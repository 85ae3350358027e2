' The cable window's "Сглаживание углов" (ComboBox1): a smoothing by radius shows the line's
' radius box (TextBox9, "Радиус КЛ, м:"), which the building reads for the bend and asks to be set.
Public Class CableRadiusTests

    <Fact>
    Public Sub SmoothingByRadiusShowsTheRadius()
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.GetDirectoryName(GetType(CableRadiusTests).Assembly.Location))
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Show()
            k.ComboBox1.SelectedIndex = 1
            Assert.True(k.TextBox9.Visible And k.Label6.Visible)
            k.ComboBox1.SelectedIndex = 0
            Assert.False(k.TextBox9.Visible Or k.Label6.Visible)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
