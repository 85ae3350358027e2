Imports System.Reflection

' In a position's card the unit chosen from the unit cell's menu is the one saved, also when the
' cell was current: Mono begins editing the current cell on a right click, and that edit, ended by the
' save, put the former unit back.
Public Class CatalogueUnitMenuTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catunit_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueUnitMenuTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"Инфо", "Каталог"}
            CType(Форма(name), Form).Dispose()
        Next
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub UnitChosenFromTheMenuOnTheCurrentCellIsSaved()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.ToolStripButton1.PerformClick()
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.ComboBox1.Text = "Материалы"
        info.DataGridView2.Item(1, 0).Value = "ZX 1"
        info.DataGridView2.Item(1, 2).Value = "ZZ"
        info.DataGridView2.Item(1, 8).Value = "шт."
        Dim grid As DataGridView = info.DataGridView2
        grid.CurrentCell = grid(1, 8)
        Dim cell = grid.GetCellDisplayRectangle(1, 8, False)
        Dim click As New MouseEventArgs(MouseButtons.Right, 1, cell.X + 5, cell.Y + 5, 0)
        GetType(DataGridView).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {click})
        GetType(DataGridView).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {click})
        grid.ContextMenuStrip.Show(grid, cell.Location)
        info.ToolStripMenuItem5.PerformClick()
        grid.ContextMenuStrip.Close()
        ProfilesTests.Answering(Sub() info.ToolStripButton2.PerformClick())
        Using con As New System.Data.SQLite.SQLiteConnection("Data Source=" & work)
            con.Open()
            Assert.Equal("м", New System.Data.SQLite.SQLiteCommand("select Еденица from Каталог where Позиция = 'ZX 1'", con).ExecuteScalar())
        End Using
    End Sub
End Class
