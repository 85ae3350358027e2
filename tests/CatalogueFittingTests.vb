' Over the shipped catalogue: the preliminary general specification of the typical project lists
' the catalogue's fitting SO 158 under "Линейная арматура", the category its readers key on.
Public Class CatalogueFittingTests
    <Fact>
    Public Sub PreliminarySpecificationListsTheFittingUnderLineFittings()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(CatalogueFittingTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        f.TabControl2.SelectedTab = f.TabPage2
        f.ComboBox100.SelectedItem = "ВЛИ 0,4кВ СИП"
        f.DataGridView3(0, 0).Value = "СИП-2 3х35+1х54,6"
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.Button5.PerformClick()
        f.ToolStripButton13.PerformClick()
        otvet.Stop()
        Dim stroki = f.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(1).Value) & "|" & Convert.ToString(r.Cells(2).Value)).ToList()
        Dim zazhim As Integer = stroki.FindIndex(Function(s) s.EndsWith("|SO 158"))
        Assert.True(zazhim > 0, String.Join("; ", stroki))
        Assert.Equal("Линейная арматура|", stroki(zazhim - 1))
    End Sub
End Class
