Imports System.Reflection

' Preliminary specification: the wire chosen after the project goes into the equipment page's
' wire list ("Выбор провод"), so the picture of a pole's row shows that pole's equipment for the
' wire's line (branches, lighting, with their counts) to be set; the list stayed empty and so did
' the equipment.
Public Class PreliminaryEquipmentWireTests
    <Fact>
    Public Sub PoleEquipmentShownForTheWireChosen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(PreliminaryEquipmentWireTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.TabControl2.SelectedTab = f.TabPage2
        f.ComboBox100.SelectedItem = "ВЛИ 0,4кВ СИП"
        f.DataGridView3(0, 0).Value = "СИП-2 3х35+1х54,6"
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(3, 1)})
        Assert.Equal("СИП-2 3х35+1х54,6", f.ToolStripComboBox2.Text)
        Assert.Equal({"Абонентское ответвление (1-фазное)|0", "Абонентское ответвление (3-фазное)|0", "Магистральное ответвление|0"},
                     f.DataGridView60.Rows.Cast(Of DataGridViewRow).Take(3).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value).ToArray())
    End Sub

    ' Preliminary specification: a unit typed into a material of a pole's equipment (the
    ' branch's "Зажим ответвительный", шт. to компл.) is stored in the pole's equipment; only a
    ' changed name or count was stored, and the unit typed was lost.
    <Fact>
    Public Sub MaterialUnitTypedIsStored()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(PreliminaryEquipmentWireTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.TabControl2.SelectedTab = f.TabPage2
        f.ComboBox100.SelectedItem = "ВЛИ 0,4кВ СИП"
        f.DataGridView3(0, 0).Value = "СИП-2 3х35+1х54,6"
        Dim click = GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        click.Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(3, 1)})
        click.Invoke(f.DataGridView60, {New DataGridViewCellEventArgs(2, 0)})
        f.DataGridView40(2, 0).Value = "компл."
        Assert.StartsWith("0*Абонентское ответвление (1-фазное)*Зажим ответвительный*2*компл.^", CStr(f.DataGridView2(6, 1).Value))
    End Sub
End Class
