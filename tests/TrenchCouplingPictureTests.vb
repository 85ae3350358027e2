' The picture of a coupling pit (Муфты page), taken off with "Удалить изображение траншеи!"
' (Button10U) and saved: the saved coupling keeps no picture.
Public Class TrenchCouplingPictureTests
    <Fact>
    Public Sub CouplingPictureRemovedIsSavedWithout()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_trp_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TrenchCouplingPictureTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        Dim picture As String = Path.Combine(work, "pit.png")
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(picture, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        TELREVAN.My.MyProject.Forms.Кабель_основная = Nothing
        Dim ds As DataSet = TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1
        Dim coupling = ds.Tables("Траншея").NewRow()
        coupling(0) = 4 : coupling(1) = "М-1" : coupling(2) = "Муфта" : coupling(3) = "" : coupling(4) = picture : coupling(5) = ""
        ds.Tables("Траншея").Rows.Add(coupling)
        Dim adapter As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        adapter.Update(ds.Tables("Траншея"))

        Dim f = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            f.Show()
            f.TabControl1.SelectedIndex = 3
            f.ComboBox1U.SelectedItem = "М-1"
            Assert.NotNull(f.PictureBox1U.Image)
            f.Button10U.PerformClick()
            Assert.Null(f.PictureBox1U.Image)
            f.Button2U.PerformClick()
        Finally
            f.Close()
        End Try
        Dim saved As DataTable = New TELREVAN.Database1DataSet1().Tables("Траншея")
        adapter.Fill(saved)
        Assert.Equal("", saved.Select("[Наименование] = 'М-1'")(0)(4).ToString)
    End Sub
End Class
