Imports System.Reflection

' From the calculations: the info picture beside a wire of the preliminary specification's
' wire list opens the wire's catalogue card (Информация1), as the main window's wire grid does.
Public Class CalculationsWireCardTests
    <Fact>
    Public Sub WireInfoPictureShowsTheWireCard()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(CalculationsWireCardTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.TabControl2.SelectedTab = f.TabPage2
        f.ComboBox100.SelectedItem = "ВЛИ 0,4кВ СИП"
        f.DataGridView3(0, 0).Value = "СИП-2 3х35+1х54,6"
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView3, {New DataGridViewCellEventArgs(1, 0)})
        Dim card = TELREVAN.My.MyProject.Forms.Информация1
        Assert.True(card.Visible)
        Assert.Equal("НИЛЕД", card.DataGridView1(1, 2).Value)
    End Sub
End Class
