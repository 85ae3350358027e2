Imports System.Reflection

' The catalogue window (База_данных) lists the items of the maker last chosen in the picker
' (Добавить); the picker's "!Все" stands for every maker.
Public Class CatalogueWindowMakerTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catmaker_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueWindowMakerTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"Добавить", "База_данных"}
            CType(Форма(name), Form).Dispose()
        Next
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub CatalogueWindowListsEveryMakerAfterPickerAll()
        Dim dob As TELREVAN.Добавить = Форма("Добавить")
        dob.dobavit = 100
        dob.Show()
        dob.ComboBox1.Text = "Линейная арматура"
        dob.Close()
        Dim baza As TELREVAN.База_данных = Форма("База_данных")
        baza.Show()
        Assert.Equal(1, baza.DataGridView4.RowCount)
        Assert.Equal("SO 158", baza.DataGridView4.Item(0, 0).Value)
    End Sub
End Class
