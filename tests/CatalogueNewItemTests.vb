Imports System.Reflection

' A position created from the catalogue window's "Создать позицию" while the НИЛЕД tab is
' open comes up on the "Каталог" tab, where the card's save writes its row (mark, name, maker).
Public Class CatalogueNewItemTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catnew_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueNewItemTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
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
    Public Sub NewItemComesUpOnTheCatalogueTab()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        Assert.Equal(0, kat.TabControl1.SelectedIndex)
        kat.ToolStripButton1.PerformClick()
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.ComboBox1.Text = "Материалы"
        info.DataGridView2.Item(1, 0).Value = "КТ 5"
        info.DataGridView2.Item(1, 1).Value = "Клемма"
        info.DataGridView2.Item(1, 2).Value = "ЗаводТест"
        info.DataGridView2.Item(1, 8).Value = "шт."
        ProfilesTests.Answering(Sub() info.ToolStripButton2.PerformClick())
        Assert.Equal(1, kat.DataGridView1.RowCount)
        Assert.Equal(2, kat.TabControl1.SelectedIndex)
        Dim r As Integer = kat.DataGridView3.RowCount - 1
        Assert.Equal({"КТ 5", "Клемма", "ЗаводТест"}, {kat.DataGridView3.Item(0, r).Value, kat.DataGridView3.Item(1, r).Value, kat.DataGridView3.Item(2, r).Value})
    End Sub
End Class
