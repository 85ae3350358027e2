' The trench editor on the shipped older catalogue (Database1.sdf): its positions read as the
' editor's readers expect them, and its grids take what the user types as their siblings do.
Public Class TrenchOlderCatalogueTests
    Private Shared Function Редактор() As TELREVAN.Редактор_траншеи
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trench_older_catalogue_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchOlderCatalogueTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Call New TELREVAN.Database1DataSet1TableAdapters.КабельTableAdapter().Fill(ds.Кабель)
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Call New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter().Fill(ds.Траншея)
        TELREVAN.My.MyProject.Forms.Редактор_траншеи = Nothing
        Return TELREVAN.My.MyProject.Forms.Редактор_траншеи
    End Function

    <Fact>
    Public Sub ShippedCouplingPositionShowsItsInformation()
        Dim f = Редактор()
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

    <Fact>
    Public Sub CrossingGridTakesOnlyNumbers()
        Dim f = Редактор()
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim t = ds.Tables("Траншея").NewRow()
        t(0) = 20 : t(1) = "К-1" : t(2) = "Коммуникация" : t(3) = "" : t(5) = ""
        ds.Tables("Траншея").Rows.Add(t)
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 1
            f.ComboBox1T.SelectedItem = "К-1"
            f.Button5T.PerformClick()
            f.ComboBox4T.SelectedItem = "АПвБП 4х120 ЗаводКаб"
            f.TextBox4T.Text = "2"
            f.Button7T.PerformClick()
            ' The cable count typed with a letter in the communications crossing's section grid.
            f.DataGridView1T.CurrentCell = f.DataGridView1T.Item(3, 0)
            f.DataGridView1T.BeginEdit(True)
            f.DataGridView1T.EditingControl.Text = "3x"
            Assert.Equal("3", f.DataGridView1T.EditingControl.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OpenTrenchPositionLeftOutOfProjectIsSavedSo()
        Dim f = Редактор()
        Dim t = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1.Tables("Траншея").NewRow()
        t(0) = 21 : t(1) = "Т-1" : t(2) = "Открытая траншея" : t(5) = ""
        t(3) = "0@1@1@0@@АПвБП 4х120 ЗаводКаб*1*0,001*1*шт.**Прокладка кабеля в траншее*1*Кабель*"
        t.Table.Rows.Add(t)
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-1"
            ' "в проект" of the cable unticked in the trench's final specification, then saved.
            f.DataGridView2.Item(2, 0).Value = False
            f.Button2.PerformClick()
            Assert.Equal("АПвБП 4х120 ЗаводКаб*0*0,001*1*шт.**Прокладка кабеля в траншее*1*Кабель*", t(3).ToString.Split("@"c)(5))
        Finally
            f.Close()
        End Try
    End Sub
End Class
