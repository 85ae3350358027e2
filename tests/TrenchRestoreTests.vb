' "Первоначальное состояние" of the open trench (Button13 of the first page) brings back the
' saved trench after its section was changed, as the same button of the crossing pages does.
Public Class TrenchRestoreTests
    <Fact>
    Public Sub OpenTrenchChangedSectionRestoredAsSaved()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trench_restore_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchRestoreTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 2 : trench(1) = "Т-1" : trench(2) = "Открытая траншея" : trench(3) = "" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        f.Button5.PerformClick()
        f.TextBox1.Text = "1"
        f.TextBox2.Text = "0,8"
        f.Button2.PerformClick()
        f.TextBox1.Text = "2"
        f.Button13.PerformClick()
        Assert.Equal("1", f.TextBox1.Text)
        Assert.Equal("Вид участка: (S=0,8 м²)", f.Label2.Text)
        f.Close()
    End Sub
End Class
