' A trench section with a leftover (Остаток) row, saved and chosen again in the trench editor.
Public Class TrenchLeftoverTests
    <Fact>
    Public Sub TrapezoidSectionWithLeftoverComesBackUnchanged()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trl_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchLeftoverTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 1 : cable(1) = "АПвБП 4х120" : cable(3) = "Прокладка кабеля" : cable(4) = "Завод" : cable(11) = "40"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 2 : trench(1) = "Т-1" : trench(2) = "Открытая траншея" : trench(3) = "" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        f.Button5.PerformClick()
        f.ComboBox3.SelectedIndex = 1
        Assert.True(f.TextBox3.Enabled)
        f.TextBox1.Text = "2"
        f.TextBox2.Text = "1"
        f.TextBox3.Text = "2"
        f.ComboBox5.SelectedItem = "Песок Карьер"
        f.TextBox5.Text = "0,5"
        f.Button8.PerformClick()
        f.ComboBox8.SelectedItem = "Песок Карьер"
        ' S = 2 · (1 + 2) / 2 = 3, the layer takes 0,5.
        Assert.Equal("2,5", f.DataGridView1.Item(2, 1).Value)
        f.Button2.PerformClick()
        f.Close()

        f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("0,5", f.DataGridView1.Item(2, 0).Value)
        Assert.Equal("Остаток", f.DataGridView1.Item(1, 1).ToolTipText)
        Assert.Equal("2,5", f.DataGridView1.Item(2, 1).Value)
        Assert.True(f.TextBox3.Enabled)
        f.TextBox1.Text = "3"
        Assert.Equal("0,5", f.DataGridView1.Item(2, 0).Value)
        Assert.Equal("4", f.DataGridView1.Item(2, 1).Value)
        f.Close()
    End Sub
End Class
