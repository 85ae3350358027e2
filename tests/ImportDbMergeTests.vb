Imports System.Data.SQLite

' What the settings window's merge of an older .db catalogue writes into the current file.
Public Class ImportDbMergeTests
    ' The titles of the message boxes the last merge showed.
    Private Shared ReadOnly Shown As New List(Of String)

    ' An older catalogue's changed values of a wire the current one holds (its first row, the
    ' grid's current row) are saved.
    <Fact>
    Public Sub MatchedFirstWireIsSaved()
        Assert.Equal("18", Merge("UPDATE Провод SET Прочность = '18'", "SELECT Прочность FROM Провод WHERE Номер = 1"))
    End Sub

    ' A project the older catalogue adds gives each wire the entry that the wire's project list
    ' there holds for it, the last wire of the older catalogue too.
    <Fact>
    Public Sub AddedProjectTakesLastWiresEntry()
        Assert.Equal("1^1", Merge("INSERT INTO Проект (Номер, Шифр, Статус) VALUES (2, 'ВЛ 10кВ', '2'); UPDATE Провод SET [Марка провода] = '3х70+1х95', Проект = '1^1', Статус = '2'",
                                  "SELECT Проект FROM Провод WHERE [Марка провода] = '3х70+1х95'"))
    End Sub

    ' A fitting the older catalogue holds as its own ("1") and the current one lacks is added with
    ' its code and article (ДОП2 "code^article^status"), marked new.
    <Fact>
    Public Sub AddedFittingKeepsCodeAndArticle()
        Assert.Equal("12345^A-7^2", Merge("INSERT INTO Каталог (Номер, Позиция, Имя, Производитель, ДОП2) VALUES (2, 'SOT 29', 'Зажим ответвительный', 'НИЛЕД', '12345^A-7^1')",
                                          "SELECT ДОП2 FROM Каталог WHERE Позиция = 'SOT 29'"))
    End Sub

    ' A wire new to the current catalogue, of a project the older catalogue adds, is listed for that
    ' project, at the project's place in the current catalogue, and for no other.
    <Fact>
    Public Sub NewWireIsListedOnlyForItsNewProject()
        Assert.Equal("СИП-2 1^0 | АС 0^1", Merge("DELETE FROM Проект; INSERT INTO Проект (Номер, Шифр, Статус) VALUES (1, 'ВЛ 10кВ АС', '2'); UPDATE Провод SET TELREVAN = 'АС', [Марка провода] = '50/8', Проект = '1', Статус = '2'",
                                               "SELECT group_concat(TELREVAN || ' ' || Проект, ' | ') FROM Провод"))
    End Sub

    ' A wire both catalogues hold keeps its current projects' flags: an older catalogue whose only
    ' project is another one, the wire not listed there, leaves it listed for the shipped project.
    <Fact>
    Public Sub SharedWireKeepsItsCurrentProjectsFlags()
        Assert.Equal("1^0", Merge("UPDATE Проект SET Шифр = 'ВЛЗ 10кВ Н4-Заречная'; UPDATE Провод SET Проект = '0'", "SELECT Проект FROM Провод"))
    End Sub

    ' A line both catalogues hold takes the older catalogue's original code (column 11), not its
    ' code (column 1).
    <Fact>
    Public Sub MatchedLineTakesItsOriginalCode()
        Assert.Equal("ВЛИ 0,4кВ СИП 2019", Merge("UPDATE Проект SET [Исходный шифр] = 'ВЛИ 0,4кВ СИП 2019' WHERE Номер = 1",
                                                 "SELECT [Исходный шифр] FROM Проект WHERE Номер = 1"))
    End Sub

    ' With no wire in the current catalogue the older catalogue's wire can't be numbered: the user is
    ' told so.
    <Fact>
    Public Sub FailedWireMergeIsShown()
        Merge("UPDATE Провод SET Статус = '2'", "SELECT count(*) FROM Провод", "DELETE FROM Провод")
        Assert.Contains("Ошибка", Shown)
    End Sub

    ''' <summary>Makes an older catalogue from the shipped one changed by <paramref name="change"/>,
    ''' merges it through the settings window's button as the program loads it, and returns what
    ''' <paramref name="query"/> reads from the current file.</summary>
    Private Shared Function Merge(change As String, query As String, Optional current As String = "SELECT 1") As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_j17_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        Dim old As String = Path.Combine(folder, "old.db")
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(ImportDbMergeTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        File.Copy(shipped, work)
        File.Copy(shipped, old)
        Shown.Clear()
        Try
            For Each pair In {(old, change), (work, current)}
                Using connection As New SQLiteConnection("Data Source=" & pair.Item1), command As New SQLiteCommand(pair.Item2, connection)
                    connection.Open()
                    command.ExecuteNonQuery()
                End Using
            Next
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
                ' Yes to the question, OK to the closing message, and the old file typed into the file dialog.
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                If dialog.GetType().Name = "MessageBoxForm" Then
                                                    Shown.Add(dialog.Text)
                                                    dialog.DialogResult = DialogResult.Yes
                                                Else
                                                    dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = old
                                                    dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Open").PerformClick()
                                                End If
                                            Next
                                        End Sub
                answer.Start()
                settings.Show()
                settings.Button8.PerformClick()
            End Using
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand(query, connection)
                connection.Open()
                Return Convert.ToString(command.ExecuteScalar())
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(folder, True)
        End Try
    End Function
End Class
