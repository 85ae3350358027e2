' J9: the trench editor (Редактор_траншеи) over the cable database Database1.sdf, whose tables the
' cable line window (Кабель_основная) holds; Добавить_КЛ picks catalogue positions for it.
Public Class TrenchTests
    ' A copy of Database1.sdf for the run, one cable in the catalogue and an empty open trench.
    Private Shared Sub Base()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_tr_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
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
        Assert.StartsWith("0@0@0@0@@", saved.Rows(0)(3).ToString)
        Assert.Contains("АПвБП 4х120 Завод*1*", saved.Rows(0)(3).ToString)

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
End Class
