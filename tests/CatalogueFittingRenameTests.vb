Imports System.Reflection
Imports System.Data.SQLite

' A fitting renamed in its card (Инфо) is renamed in the specifications of the poles that
' carry it ("mark maker*qty*unit"), so they still find it in the catalogue.
Public Class CatalogueFittingRenameTests
    Implements IDisposable

    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "telrevan_catrename_" & Guid.NewGuid().ToString("N") & ".db")

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Sub New()
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueFittingRenameTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand(
            "INSERT INTO Каталог (Номер, Позиция, Имя, Тип, Производитель, Еденица, Аналог, ДОП2) VALUES (2, 'ПС-1', 'Зажим плашечный', 'Линейная арматура', 'Свой', 'шт.', 'ПС-1 Свой', '^^2');" &
            "UPDATE Опора SET Спецификация = @spec WHERE Имя = 'П1'", connection)
            command.Parameters.AddWithValue("@spec", "SO 158 НИЛЕД*1*шт.^ПС-1 Свой*2*шт.^Зажим ответвительный*4*шт.^Зажим ответвительный*4*шт.")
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
    Public Sub RenamedFittingIsRenamedOnItsPoles()
        Dim kat As TELREVAN.Каталог = Форма("Каталог")
        kat.Show()
        kat.TabControl1.SelectedIndex = 2
        kat.NomDGV = 0
        kat.NomKatalog = kat.NomIstochnika(0)
        kat.INFOKATALOG(kat.NomKatalog)
        Dim info As TELREVAN.Инфо = Форма("Инфо")
        info.DataGridView2.Item(1, 0).Value = "ПС-2"
        ОтветитьДа()
        info.ToolStripButton2.PerformClick()
        Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT Спецификация FROM Опора WHERE Имя = 'П1'", connection)
            connection.Open()
            Assert.Equal("SO 158 НИЛЕД*1*шт.^ПС-2 Свой*2*шт.^Зажим ответвительный*4*шт.^Зажим ответвительный*4*шт.", command.ExecuteScalar())
        End Using
    End Sub
End Class
