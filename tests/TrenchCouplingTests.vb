' A coupling pit (Муфты page of the trench editor) with a cable whose catalogue entry lists
' several kinds of work ("^" between them), saved and chosen again.
Public Class TrenchCouplingTests
    <Fact>
    Public Sub CouplingWithCableOfSeveralWorksComesBackUnchanged()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchCouplingTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        ds.Tables("Кабель").Clear()
        Dim cable = ds.Tables("Кабель").NewRow()
        cable(0) = 1 : cable(1) = "АПвБП 4х120" : cable(3) = "Прокладка в траншее^Протяжка в трубе" : cable(4) = "Завод"
        ds.Tables("Кабель").Rows.Add(cable)
        Dim coupling = ds.Tables("Траншея").NewRow()
        coupling(0) = 4 : coupling(1) = "М-1" : coupling(2) = "Муфта" : coupling(3) = "" : coupling(5) = ""
        ds.Tables("Траншея").Rows.Add(coupling)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 3
            f.ComboBox1U.SelectedItem = "М-1"
            f.ComboBox4U.SelectedItem = "АПвБП 4х120 Завод"
            f.TextBox4U.Text = "2"
            f.Button7U.PerformClick()
            f.Button2U.PerformClick()
            f.DataGridView2U.Rows.Clear()
            f.Button13U.PerformClick()
            Assert.Equal(1, f.DataGridView2U.RowCount)
            Assert.Equal({"АПвБП 4х120 Завод", "2", "Прокладка в траншее", "Прокладка в траншее^Протяжка в трубе"},
                         {f.DataGridView2U.Item(1, 0).Value, f.DataGridView2U.Item(4, 0).Value, f.DataGridView2U.Item(6, 0).Value, f.DataGridView2U.Item(11, 0).Value})
        Finally
            f.Close()
        End Try
    End Sub
End Class
