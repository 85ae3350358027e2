' The pipe block of a communications crossing, typed and saved in the trench editor, is
' what the cable line window takes for the route variant's crossing with a casing.
Public Class TrenchCrossingPipeTests
    <Fact>
    Public Sub CrossingPipeReachesTheCableWindow()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trx_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchCrossingPipeTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim crossing = ds.Tables("Траншея").NewRow()
        crossing(0) = 5 : crossing(1) = "К-1" : crossing(2) = "Коммуникация" : crossing(3) = "" : crossing(5) = ""
        ds.Tables("Траншея").Rows.Add(crossing)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.TabControl1.SelectedIndex = 1
        f.ComboBox1T.SelectedItem = "К-1"
        f.TextBox21T.Text = "Ø110" : f.TextBox22T.Text = "500" : f.CheckBox1T.Checked = True : f.TextBox23T.Text = "710" : f.TextBox24T.Text = "0,5"
        f.Button2T.PerformClick()
        f.Close()

        Dim cable = TELREVAN.My.MyProject.Forms.Кабель_основная
        cable.TextBox1T.Text = "КЛ-1"
        cable.MASSIVPAM = "КЛ-1^В1*Т-1*К-2*К-1*Д-1*"
        cable.ComboBox5.Items.Add("В1")
        cable.ComboBox5.SelectedItem = "В1"
        cable.CheckBox17.Checked = True
        Assert.Equal({"Ø110", "500", "710"}, {cable.TextBox100.Text, cable.TextBox34.Text, cable.TextBox33.Text})

        ' Chosen again in the editor, the crossing shows its pipe block.
        f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.TabControl1.SelectedIndex = 1
        f.ComboBox1T.SelectedItem = "К-1"
        Assert.Equal({"Ø110", "500", "710", "0,5"}, {f.TextBox21T.Text, f.TextBox22T.Text, f.TextBox23T.Text, f.TextBox24T.Text})
        Assert.True(f.CheckBox1T.Checked)
        f.Close()
    End Sub
End Class
