' The read-only card that the calculations open (Form1.INFOKATALOG) shows the photo kept in
' the catalogue's photo folder (База_данных.put), which the image loader reads under Mono too.
Public Class CataloguePhotoPathTests
    <Fact>
    Public Sub CalculationsCardShowsEntryPhoto()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_photo_" & Guid.NewGuid().ToString("N") & ".db")
        Dim name As String = "telrevan_" & Guid.NewGuid().ToString("N") & ".png"
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePhotoPathTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand("UPDATE Каталог SET Файл = @f WHERE Позиция = 'SO 158'", c)
            q.Parameters.AddWithValue("@f", name)
            c.Open()
            q.ExecuteNonQuery()
        End Using
        Directory.CreateDirectory(TELREVAN.My.MyProject.Forms.База_данных.put)
        Dim photo As String = TELREVAN.My.MyProject.Forms.База_данных.put & name
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(photo)
        End Using
        Try
            Dim start As New TELREVAN.Первоначальная With {.SQLite_DB = "Data Source=" & work}
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            TELREVAN.My.MyProject.Forms.Form1.INFOKATALOG("SO 158 НИЛЕД")
            Dim info = TELREVAN.My.MyProject.Forms.Инфо
            Assert.Equal({1, 4}, {info.FOTO, info.PictureBox1.Image.Width})
        Finally
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
            File.Delete(photo)
        End Try
    End Sub

    ' The card shows the kit of the entry it opens for, not the kit of the entry before.
    <Fact>
    Public Sub CalculationsCardShowsOnlyItsOwnKit()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_kit_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePhotoPathTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand(
            "INSERT INTO Каталог (Номер, Позиция, Имя, Тип, Производитель, Еденица, ДОП1) VALUES (2, 'AB 7', 'Bolt', 'Материалы', 'YY', 'шт.', 'Болт*2*шт.')", c)
            c.Open()
            q.ExecuteNonQuery()
        End Using
        Try
            Dim start As New TELREVAN.Первоначальная With {.SQLite_DB = "Data Source=" & work}
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Dim kit = TELREVAN.My.MyProject.Forms.Инфо.DataGridView3
            TELREVAN.My.MyProject.Forms.Form1.INFOKATALOG("AB 7 YY")
            Dim first As Integer = kit.RowCount
            TELREVAN.My.MyProject.Forms.Form1.INFOKATALOG("SO 158 НИЛЕД")
            Assert.Equal({1, 0}, {first, kit.RowCount})
        Finally
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
        End Try
    End Sub
End Class
