' The trench editor (Редактор_траншеи) over the cable database Database1.sdf, whose tables the
' cable line window (Кабель_основная) holds; Добавить_КЛ picks catalogue positions for it.
Public Class TrenchTests
    ' A copy of Database1.sdf for the run, one cable in the catalogue and an empty open trench.
    Private Shared Sub Base()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_tr_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        ' A fresh cable window, so its adapters open this run's copy.
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        ds.Tables("Кабель").Clear()
        ds.Tables("Траншея").Clear()
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 1 : cable(1) = "АПвБП 4х120" : cable(3) = "Прокладка кабеля" : cable(4) = "Завод" : cable(11) = "40"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 1 : trench(1) = "Т-1" : trench(2) = "Открытая траншея" : trench(3) = "" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))
    End Sub

    <Fact>
    Public Sub CableLaidInTrenchIsInItsSpecificationAndSaved()
        Base()
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        f.Button5.PerformClick()
        f.ComboBox4.SelectedItem = "АПвБП 4х120 Завод"
        f.TextBox4.Text = "2"
        f.Button7.PerformClick()
        Assert.Equal("АПвБП 4х120 Завод", f.DataGridView2.Item(1, 0).Value)
        Assert.Equal("2", f.DataGridView2.Item(4, 0).Value)
        f.Button2.PerformClick()
        f.Close()

        Dim saved As DataTable = New TELREVAN.Database1DataSet1().Tables("Траншея")
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Fill(saved)
        Dim состав As String = saved.Select("[Наименование] = 'Т-1'")(0)(3).ToString
        Assert.StartsWith("0@0@0@0@@", состав)
        Assert.Contains("АПвБП 4х120 Завод*1*", состав)

        ' Chosen again, the trench brings back its section and the cable in it.
        f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        Assert.Equal({"Участок №1"}, f.ComboBox2.Items.Cast(Of String)().ToArray())
        Assert.Equal("АПвБП 4х120 Завод", f.DataGridView1.Item(1, 0).Value)
        f.Close()
    End Sub

    ' The editor waits, switched off, while a catalogue position is picked; closing the picker
    ' gives it back.
    <Fact>
    Public Sub EditorComesBackWhenPickerCloses()
        Base()
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        f.Show()
        f.ComboBox1.SelectedItem = "Т-1"
        f.Button5.PerformClick()
        f.Button14.PerformClick()
        Assert.False(f.Enabled)
        Assert.Equal(1, TELREVAN.My.MyProject.Forms.Добавить_КЛ.Varint)
        TELREVAN.My.MyProject.Forms.Добавить_КЛ.Close()
        Assert.True(f.Enabled)
        f.Close()
    End Sub
    ' A road crossing: a plate of its section is marked as laid in a pipe block and unmarked from
    ' the unit menu; after a change, "Первоначальное состояние" brings back the saved crossing.
    <Fact>
    Public Sub RoadCrossingPlateMarkedAndRestoredAsSaved()
        Base()
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim plate = ds.Tables("Каталог для КЛ").NewRow()
        plate(0) = 1 : plate(1) = "ПЗК" : plate(3) = "Плита" : plate(7) = "1000^500^300" : plate(9) = "Завод" : plate(12) = "Укладка плит"
        ds.Tables("Каталог для КЛ").Rows.Add(plate)
        Dim road = ds.Tables("Траншея").NewRow()
        road(0) = 2 : road(1) = "Д-1" : road(2) = "Дорога" : road(3) = "" : road(5) = ""
        ds.Tables("Траншея").Rows.Add(road)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 2
            f.ComboBox1D.SelectedItem = "Д-1"
            f.Button5D.PerformClick()
            f.ComboBox6D.SelectedItem = "ПЗК Завод"
            f.TextBox6D.Text = "2"
            f.Button9D.PerformClick()
            Assert.Equal({"ПЗК Завод", "2", "шт."}, {f.DataGridView1D.Item(1, 0).Value, f.DataGridView1D.Item(3, 0).Value, f.DataGridView1D.Item(4, 0).Value})
            f.stroka10D = 0
            f.ToolStripMenuItem5.PerformClick()
            Assert.Equal("шт./тр.бл.", f.DataGridView1D.Item(4, 0).Value)
            Assert.True(f.DataGridView1D.Item(5, 0).ReadOnly)
            f.ToolStripMenuItem4.PerformClick()
            Assert.Equal("шт.", f.DataGridView1D.Item(4, 0).Value)
            Assert.False(f.DataGridView1D.Item(5, 0).ReadOnly)
            f.Button2D.PerformClick()
            f.DataGridView1D.Rows.Clear()
            f.Button13D.PerformClick()
            Assert.Equal(1, f.DataGridView1D.RowCount)
            Assert.Equal("ПЗК Завод", f.DataGridView1D.Item(1, 0).Value)
        Finally
            f.Close()
        End Try
    End Sub
End Class
