Imports System.Reflection

' J10: the catalogue's pole search (База_данных_поиск) with "Анкерная" ticked lists the shipped
' angle anchor pole УА1 ("Угловая анкерная"), the type being matched as the mark is, whatever
' the letters' case.
Public Class XK6PoleSearchTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_search_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(XK6PoleSearchTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CType(Форма("База_данных_поиск"), Form).Dispose()
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub AnchorTickFindsAngleAnchorPole()
        Dim f As TELREVAN.База_данных_поиск = Форма("База_данных_поиск")
        f.Show()
        f.CheckBox2.Checked = True
        Assert.Equal({"УА1"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
    End Sub
End Class
