' The catalogue picker (Добавить_КЛ) of the open trench: its second list holds the makers of
' the catalogue's positions and narrows the positions to the maker chosen, so its caption names the
' maker. A cable chosen there keeps its area cell open, as a cable row read back or added with
' "Кабель" has it.
Public Class TrenchPickerMakerTests
    <Fact>
    Public Sub SecondListOfThePickerIsTheMaker()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trench_picker_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchPickerMakerTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim catalogue As Object = New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        catalogue.Fill(ds.Tables("Каталог для КЛ"))
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 90 : trench(1) = "Т-90" : trench(2) = "Открытая траншея" : trench(3) = "0@1@0,5@0@@" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-90"
            f.Button14.PerformClick()
            Dim pick = TELREVAN.My.MyProject.Forms.Добавить_КЛ
            pick.ComboBox2.SelectedItem = "ЗаводПлит"
            Assert.Equal({"ПЗК ЗаводПлит"}, pick.ComboBox3.Items.Cast(Of String)())
            Assert.Equal("Изготовитель:", pick.Label2.Text)
        Finally
            TELREVAN.My.MyProject.Forms.Добавить_КЛ.Close()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CableFromThePickerKeepsItsAreaOpen()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trench_picker_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchPickerMakerTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim catalogue As Object = New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        catalogue.Fill(ds.Tables("Каталог для КЛ"))
        Dim cables As Object = New TELREVAN.Database1DataSet1TableAdapters.КабельTableAdapter()
        cables.Fill(ds.Tables("Кабель"))
        Dim trench = ds.Tables("Траншея").NewRow()
        trench(0) = 91 : trench(1) = "Т-91" : trench(2) = "Открытая траншея" : trench(3) = "0@1@0,5@0@@" : trench(5) = ""
        ds.Tables("Траншея").Rows.Add(trench)

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.ComboBox1.SelectedItem = "Т-91"
            f.Button14.PerformClick()
            Dim pick = TELREVAN.My.MyProject.Forms.Добавить_КЛ
            pick.ComboBox1.SelectedItem = "!Кабельная продукция"
            pick.ComboBox3.SelectedItem = "АПвБП 4х120 ЗаводКаб"
            pick.TextBox5.Text = "2"
            pick.Button1.PerformClick()
            Dim n As Integer = f.DataGridView1.RowCount - 1
            Assert.Equal("2", f.DataGridView1.Item(3, n).Value)
            Assert.False(f.DataGridView1.Item(2, n).ReadOnly)
        Finally
            TELREVAN.My.MyProject.Forms.Добавить_КЛ.Close()
            f.Close()
        End Try
    End Sub
End Class
