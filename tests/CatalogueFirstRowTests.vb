Imports System.Reflection

' Editing the first post of the catalogue in its card (Инфо) reaches the catalogue file, and
' the poles that carry it take its new mark.
Public Class CatalogueFirstRowTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catfirst_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueFirstRowTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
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

    ' Answers the program's next message box with Yes, as a user at the screen would.
    Private Shared Sub ОтветитьДа()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes" Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub EditedFirstPostReachesFileAndPoles()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 3
        kat.NomDGV = 0
        kat.NomKatalog = kat.NomIstochnika(0)
        kat.INFOKATALOG(kat.NomKatalog)
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.DataGridView2.Item(1, 0).Value = "СВ95-3М"
        ОтветитьДа()
        info.ToolStripButton2.PerformClick()
        Dim baza As New TELREVAN.Первоначальная_База()
        Dim start As New TELREVAN.Первоначальная With {.SQLite_DB = "Data Source=" & work}
        start.Загрузка(baza)
        Assert.Equal("СВ95-3М", baza.DataGridView4.Item(1, 0).Value)
        For r = 0 To baza.DataGridView3.RowCount - 1
            Assert.Equal("СВ95-3М*НИЛЕД", baza.DataGridView3.Item(4, r).Value)
        Next
    End Sub
End Class
