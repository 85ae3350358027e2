Imports System.Reflection

' The picker (Добавить) offers the posts' categories only where it lists posts; the card's kit
' (mode 100) lists fittings alone.
Public Class CataloguePickerCategoryTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catpick_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CataloguePickerCategoryTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CType(Форма("Добавить"), Form).Dispose()
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub KitPickerOffersNoPostCategory()
        Dim dob As TELREVAN.Добавить = Форма("Добавить")
        dob.dobavit = 100
        dob.Show()
        Assert.Equal({"!Все", "Линейная арматура"}, dob.ComboBox1.Items.Cast(Of String).ToArray())
        dob.Hide()
        dob.dobavit = 2
        dob.Show()
        Assert.Contains("Железобетонные элементы", dob.ComboBox1.Items.Cast(Of String))
    End Sub
End Class
