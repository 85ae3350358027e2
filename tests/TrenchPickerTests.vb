' The catalogue picker (Добавить_КЛ) of the trench editor's crossing page, opened a second time
' after a position was added: the page fills its section list only at the first opening.
Public Class TrenchPickerTests
    <Fact>
    Public Sub PickerOpenedAgainKeepsItsSections()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trp_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchPickerTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim catalogue As Object = New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        catalogue.Fill(ds.Tables("Каталог для КЛ"))
        Dim crossing = ds.Tables("Траншея").NewRow()
        crossing(0) = 3 : crossing(1) = "К-1" : crossing(2) = "Коммуникация" : crossing(3) = "" : crossing(5) = ""
        ds.Tables("Траншея").Rows.Add(crossing)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 1
            f.ComboBox1T.SelectedItem = "К-1"
            f.Button5T.PerformClick()
            f.Button14T.PerformClick()
            Dim pick = TELREVAN.My.MyProject.Forms.Добавить_КЛ
            pick.ComboBox3.SelectedItem = pick.ComboBox3.Items(0)
            pick.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1T.RowCount)
            Assert.True(f.Enabled)

            f.Button14T.PerformClick()
            Assert.Equal("!Все", TELREVAN.My.MyProject.Forms.Добавить_КЛ.ComboBox1.Text)
            Assert.Equal(2, TELREVAN.My.MyProject.Forms.Добавить_КЛ.Varint)
        Finally
            TELREVAN.My.MyProject.Forms.Добавить_КЛ.Close()
            f.Close()
        End Try
    End Sub
End Class
