Imports System.Reflection

' The catalogue window closed while a position's card is open closes the card with it, so the
' catalogue opened again shows a new card on "Создать позицию" (and its tool strip comes back).
Public Class CatalogueCardOwnerTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catcard_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueCardOwnerTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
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
    Public Sub CardClosesWithTheCatalogue()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.ToolStripButton1.PerformClick()
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        Assert.True(info.Visible)
        kat.Close()
        Assert.True(info.IsDisposed)
        Dim kat2 As TELREVAN.Каталог = Форма("Каталог")
        kat2.Show()
        kat2.ToolStripButton1.PerformClick()
        Assert.NotSame(info, Форма("Инфо"))
    End Sub
End Class
