Imports System.Reflection

' The pole search (База данных → Поиск опор) with "10кВ" ticked lists the 10 kV project's pole
' and not the 110 kV one, whose project name holds "10кВ" inside "110кВ".
Public Class PoleSearchVoltageTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_polesearch_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(PoleSearchVoltageTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using cn As New System.Data.SQLite.SQLiteConnection("Data Source=" & work), cmd As New System.Data.SQLite.SQLiteCommand("INSERT INTO Опора (Номер, Имя, Тип, Проект) VALUES (@n, @i, @t, @p)", cn)
            cn.Open()
            For Each opora In {({"5", "П10", "ВЛЗ 10кВ"}), ({"6", "П110", "ВЛ 110кВ"})}
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@n", opora(0))
                cmd.Parameters.AddWithValue("@i", opora(1))
                cmd.Parameters.AddWithValue("@t", "Промежуточная")
                cmd.Parameters.AddWithValue("@p", opora(2))
                cmd.ExecuteNonQuery()
            Next
        End Using
        Dim start As TELREVAN.Первоначальная = Форма("Первоначальная")
        start.SQLite_DB = "Data Source=" & work
        start.Загрузка(Форма("Первоначальная_База"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"База_данных", "База_данных_поиск"}
            CType(Форма(name), Form).Dispose()
        Next
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        File.Delete(work)
    End Sub

    <Fact>
    Public Sub TenKvFindsNoHundredTenKvPole()
        Dim baza As TELREVAN.База_данных = Форма("База_данных")
        baza.Show()
        baza.ToolStripButton1.PerformClick()
        Dim poisk As TELREVAN.База_данных_поиск = Форма("База_данных_поиск")
        poisk.CheckBox10.Checked = True
        Assert.Equal(1, poisk.DataGridView1.RowCount)
        Assert.Equal("П10", poisk.DataGridView1.Item(0, 0).Value)
    End Sub
End Class
