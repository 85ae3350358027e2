Imports System.Reflection

' A photo loaded into a new entry's card is copied into the catalogue's photo folder beside
' the program and named in the entry's column 11, even where that folder does not exist yet.
Public Class CataloguePhotoTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    <Fact>
    Public Sub NewEntryKeepsItsPhoto()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_photo_" & Guid.NewGuid().ToString("N") & ".db")
        Dim photo As String = Path.Combine(Path.GetTempPath(), "telrevan_" & Guid.NewGuid().ToString("N") & ".png")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePhotoTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(photo)
        End Using
        Dim folder As String = Path.Combine(Application.StartupPath, "База", "Фото")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 2
        kat.INFOKATALOG(-1)
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.ComboBox1.Text = "Линейная арматура"
        info.DataGridView2.Item(1, 0).Value = "PA-2000"
        info.DataGridView2.Item(1, 2).Value = "ZAVOD2"
        info.DataGridView2.Item(1, 8).Value = "шт."
        info.kartinka = photo
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                   t.Stop()
                                   f.DialogResult = DialogResult.Yes
                               Next
                           End Sub
        t.Start()
        info.ToolStripButton2.PerformClick()
        Try
            Dim name As String = Path.GetFileName(photo)
            Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand("SELECT Файл FROM Каталог WHERE Позиция = 'PA-2000'", c)
                c.Open()
                Assert.Equal(name, q.ExecuteScalar())
            End Using
            Assert.True(File.Exists(Path.Combine(folder, name)))
        Finally
            kat.Dispose()
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
            File.Delete(photo)
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub
End Class

' Opening an entry whose photo lies in the catalogue's photo folder shows the photo on its card.
Public Class CataloguePhotoCardTests
    <Fact>
    Public Sub OpenedEntryShowsItsPhoto()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_photo_" & Guid.NewGuid().ToString("N") & ".db")
        Dim name As String = "telrevan_" & Guid.NewGuid().ToString("N") & ".png"
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePhotoCardTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand("UPDATE Каталог SET Файл = @f WHERE Позиция = 'SO 158'", c)
            q.Parameters.AddWithValue("@f", name)
            c.Open()
            q.ExecuteNonQuery()
        End Using
        Dim folder As String = Path.Combine(Application.StartupPath, "База", "Фото")
        Directory.CreateDirectory(folder)
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(Path.Combine(folder, name))
        End Using
        Try
            Dim start As New TELREVAN.Первоначальная With {.SQLite_DB = "Data Source=" & work}
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Dim kat = TELREVAN.My.MyProject.Forms.Каталог
            kat.Show()
            kat.TabControl1.SelectedIndex = 0
            kat.INFOKATALOG(kat.NomIstochnika(0))
            Dim info = TELREVAN.My.MyProject.Forms.Инфо
            Assert.Equal({1, 4}, {info.FOTO, info.PictureBox1.Image.Width})
            kat.Dispose()
        Finally
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
            File.Delete(Path.Combine(folder, name))
        End Try
    End Sub
End Class

' An entry with a photo, opened from the catalogue and saved again, keeps a photo.
Public Class CataloguePhotoEditTests
    <Fact>
    Public Sub EditedEntryKeepsItsPhoto()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_photo_" & Guid.NewGuid().ToString("N") & ".db")
        Dim name As String = "telrevan_" & Guid.NewGuid().ToString("N") & ".png"
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePhotoEditTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand("UPDATE Каталог SET Файл = @f, Производитель = 'ZAVOD2' WHERE Позиция = 'SO 158'", c)
            q.Parameters.AddWithValue("@f", name)
            c.Open()
            q.ExecuteNonQuery()
        End Using
        Dim folder As String = Path.Combine(Application.StartupPath, "База", "Фото")
        Directory.CreateDirectory(folder)
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(Path.Combine(folder, name))
        End Using
        Try
            TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
            TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Dim kat = TELREVAN.My.MyProject.Forms.Каталог
            kat.Show()
            kat.TabControl1.SelectedIndex = 2
            kat.PROIZVOD = "ZAVOD2"
            kat.FILTR()
            kat.NomDGV = 0
            kat.NomKatalog = kat.NomIstochnika(0)
            kat.INFOKATALOG(kat.NomKatalog)
            Dim info = TELREVAN.My.MyProject.Forms.Инфо
            info.DataGridView2.Item(1, 8).Value = "шт."
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       f.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
            t.Start()
            info.ToolStripButton2.PerformClick()
            t.Stop()
            Using c As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), q As New System.Data.SQLite.SQLiteCommand("SELECT Файл FROM Каталог WHERE Позиция = 'SO 158'", c)
                c.Open()
                Dim kept As String = Convert.ToString(q.ExecuteScalar())
                Assert.True(kept <> "" AndAlso File.Exists(Path.Combine(folder, kept)), kept)
            End Using
            kat.Dispose()
        Finally
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
            For Each f In Directory.GetFiles(folder, "*" & name)
                File.Delete(f)
            Next
        End Try
    End Sub
End Class
