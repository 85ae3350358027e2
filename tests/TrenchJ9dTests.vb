' J9: the trench editor on the shipped older catalogue (Database1.sdf): its positions read as the
' editor's readers expect them.
Public Class TrenchJ9dTests
    <Fact>
    Public Sub ShippedCouplingPositionShowsItsInformation()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_j9d_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchJ9dTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Call New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter().Fill(ds.Траншея)

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 3
            f.ComboBox1U.SelectedItem = "Муфта соединительная"
            ' "Информация по позиции" of the shipped sand (Слой) in the coupling pit.
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView2U, {New DataGridViewCellEventArgs(13, 0)})
            Dim info = TELREVAN.My.MyProject.Forms.Кабель_информация
            Assert.True(info.Visible)
            Assert.Equal({"Песок", "Слой"}, {info.DataGridView1.Item(1, 0).Value, info.DataGridView1.Item(1, 2).Value})
            info.Close()
        Finally
            f.Close()
        End Try
    End Sub
End Class
