Public Class StartTests
    Private Shared ReadOnly Каталог As String = Path.Combine(Path.GetDirectoryName(GetType(StartTests).Assembly.Location), "База", "DatabaseLEPPRO.db")

    ' The start loads the shipped catalogue into the data sets and into the grids 1-5 of
    ' Первоначальная_База, with adapters that write grid edits back to the file.
    <Fact>
    Public Sub StartLoadsCatalogueIntoDataSetsAndGrids()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_start_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Каталог, work)
        Try
            Using start As New TELREVAN.Первоначальная(), baza As New TELREVAN.Первоначальная_База()
                start.SQLite_DB = "Data Source=" & work
                start.Загрузка(baza)
                Dim grids() As DataGridView = {baza.DataGridView1, baza.DataGridView2, baza.DataGridView3, baza.DataGridView4, baza.DataGridView5}
                Dim sets() As DataSet = {start.dsПроект, start.dsКаталог, start.dsОпора, start.dsСтойка, start.dsПровод}
                For i As Integer = 0 To 4
                    Assert.True(sets(i).Tables(0).Rows.Count > 0)
                    Assert.Equal(sets(i).Tables(0).Rows.Count, grids(i).Rows.Count)
                Next
                ' Columns are read by index: Проект 18, Каталог 30, Опора 33, Стойка 23, Провод 35.
                Assert.Equal({18, 30, 33, 23, 35}, grids.Select(Function(g) g.Columns.Count).ToArray())
                ' A project's poles name it in column 11 of Опора.
                Assert.Equal(baza.DataGridView1.Item(1, 0).Value, baza.DataGridView3.Item(11, 0).Value)

                start.dsКаталог.Tables(0).Rows(0)(2) = "Изменено"
                start.daКаталог.Update(start.dsКаталог.Tables(0))
            End Using
            Using start As New TELREVAN.Первоначальная(), baza As New TELREVAN.Первоначальная_База()
                start.SQLite_DB = "Data Source=" & work
                start.Загрузка(baza)
                Assert.Equal("Изменено", baza.DataGridView2.Item(2, 0).Value)
            End Using
        Finally
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(work)
        End Try
    End Sub

    ' A missing catalogue stops the load with an error and leaves no empty file behind.
    <Fact>
    Public Sub MissingCatalogueFailsWithoutCreatingFile()
        Dim missing As String = Path.Combine(Path.GetTempPath(), "telrevan_none_" & Guid.NewGuid().ToString("N") & ".db")
        Using start As New TELREVAN.Первоначальная(), baza As New TELREVAN.Первоначальная_База()
            start.SQLite_DB = "Data Source=" & missing
            Assert.ThrowsAny(Of System.Data.SQLite.SQLiteException)(Sub() start.Загрузка(baza))
            Assert.Equal(0, baza.DataGridView2.Rows.Count)
        End Using
        Assert.False(File.Exists(missing))
    End Sub
End Class
