Imports System.Reflection

' On the catalogue window's "Каталог" tab, "Только позиции пользователя" keeps only the items
' the user added or edited, as on the posts' tab.
Public Class CatalogueUserOnlyTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catuser_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueUserOnlyTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        ' The shipped item under another maker, as an imported catalogue brings it: not the user's.
        Using cn As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), cmd As New System.Data.SQLite.SQLiteCommand("UPDATE Каталог SET Производитель = @z", cn)
            cn.Open()
            cmd.Parameters.AddWithValue("@z", "ЗаводТест")
            cmd.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CType(Форма("Каталог"), Form).Dispose()
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub UserOnlyHidesItemsNotTheUsers()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 2
        Assert.Equal(1, kat.DataGridView3.RowCount)
        kat.ToolStripMenuItem1.Checked = True
        Assert.Equal(0, kat.DataGridView3.RowCount)
    End Sub
End Class
