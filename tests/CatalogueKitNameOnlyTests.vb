Imports System.Reflection
Imports System.Data.SQLite

' A kit part held by its name alone (as older catalogues hold it, read by the main window's card
' as 1 шт.) shows in the catalogue card and stays in the kit when the card is saved.
Public Class CatalogueKitNameOnlyTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catkit_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueKitNameOnlyTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand(
            "INSERT INTO Каталог (Номер, Позиция, Имя, Тип, Производитель, Еденица, Аналог, ДОП1, ДОП2) VALUES (2, 'AB 7', 'Bolt', 'Материалы', 'YY', 'шт.', 'AB 7 YY', @kit, '^^2')", connection)
            command.Parameters.AddWithValue("@kit", "SO 158 НИЛЕД")
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"Инфо", "Каталог"}
            CType(Форма(name), Form).Dispose()
        Next
        SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub NameOnlyKitPartIsKept()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 2
        kat.NomDGV = 0
        kat.NomKatalog = kat.NomIstochnika(0)
        kat.INFOKATALOG(kat.NomKatalog)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)().Where(Function(x) x.Text.Replace("&", "") = "Yes")
                                       t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
        CType(Форма("Инфо"), TELREVAN.Инфо).ToolStripButton2.PerformClick()
        Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT ДОП1 FROM Каталог WHERE Позиция = 'AB 7'", connection)
            connection.Open()
            Assert.Equal("SO 158 НИЛЕД*1*шт.", command.ExecuteScalar())
        End Using
    End Sub
End Class
