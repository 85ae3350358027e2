Public Class MainWindowProjectPolesTests
    ' Another project chosen after the line's wire takes that project's poles; the poles of the
    ' project chosen first were drawn, while the poles said they belonged to the second.
    <Fact>
    Public Sub ProjectChosenAfterTheWireTakesItsOwnPoles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(MainWindowProjectPolesTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim opory As DataTable = CType(TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3.DataSource, DataView).Table
        For Each r In opory.Rows.Cast(Of DataRow)().ToList()
            Dim kopiya As DataRow = opory.NewRow()
            kopiya.ItemArray = r.ItemArray
            kopiya(1) = CStr(r(1)) & "-2"
            kopiya(11) = "ВЛИ 0,4кВ СИП2"
            opory.Rows.Add(kopiya)
        Next
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Items.Add("ВЛИ 0,4кВ СИП2")
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП2"
        Assert.Equal({"П1-2", "УП1-2", "УА1-2", "А1-2"}, main.МаркаОпоры.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
        Assert.Equal("А1-2", main.MassivOpor(3, 0))
        main.Hide()
    End Sub
End Class
