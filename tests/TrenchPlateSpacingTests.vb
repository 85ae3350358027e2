' A road crossing's plate chosen again in the trench editor keeps its spacing ("Через, м") as
' the editor and its unit menu leave it: open for a plate in "шт.", closed for one laid in a pipe
' block ("шт./тр.бл.").
Public Class TrenchPlateSpacingTests
    <Fact>
    Public Sub PlateSpacingStaysEditableAfterTheCrossingIsChosenAgain()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_e32_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchPlateSpacingTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Call New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter().Fill(ds.Каталог_для_КЛ)
        Dim road = ds.Tables("Траншея").NewRow()
        road(0) = 30 : road(1) = "Д-7" : road(2) = "Дорога" : road(3) = "" : road(5) = ""
        ds.Tables("Траншея").Rows.Add(road)
        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 2
            f.ComboBox1D.SelectedItem = "Д-7"
            f.Button5D.PerformClick()
            f.ComboBox6D.SelectedItem = "ПЗК ЗаводПлит"
            f.TextBox6D.Text = "6"
            f.Button9D.PerformClick()
            f.Button2D.PerformClick()
            f.Button13D.PerformClick()
            Assert.Equal("0,48", f.DataGridView1D.Item(5, 0).Value)
            Assert.False(f.DataGridView1D.Item(5, 0).ReadOnly)

            f.stroka10D = 0
            f.ToolStripMenuItem5.PerformClick()
            f.Button2D.PerformClick()
            f.Button13D.PerformClick()
            Assert.True(f.DataGridView1D.Item(5, 0).ReadOnly)
        Finally
            f.Close()
        End Try
    End Sub
End Class
