Imports System.Data.SQLite

' The settings window's merge of older catalogues, an .sdf whose tables hold fewer fields than
' the current catalogue's (the shipped Database1.sdf's own layout) among them.
Public Class ImportSdfMergeTests
    Private Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(ImportSdfMergeTests).Assembly.Location)
    ' The titles of the message boxes the last merge showed.
    Private Shared ReadOnly Shown As New List(Of String)

    ' A project, a wire and a pole marked new (status "2") in a copy of the shipped Database1.sdf
    ' are added to the current catalogue file.
    <Fact>
    Public Sub NewProjectWireAndPoleOfShippedSdfAreAdded()
        Assert.Equal("ВЛ 10кВ 2 | СИП-3 1х70 2 | П10 2", Merge({"Database1.sdf"}, "INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Доп1) VALUES (1, 'ВЛ 10кВ', 'Промежуточная', '10', '2'); INSERT INTO [Провода Zalnonix] (Номер, TELREVAN, [Марка провода], Проект, Доп3) VALUES (1, 'СИП-3', '1х70', '1^1', '2'); INSERT INTO Опора (Номер, Имя, Тип, Проект, Доп3) VALUES (1, 'П10', 'Промежуточная', 'ВЛ 10кВ', '2')",
                                                                  "SELECT (SELECT group_concat(Шифр || ' ' || Статус) FROM Проект WHERE Номер > 1) || ' | ' || (SELECT group_concat(TELREVAN || ' ' || [Марка провода] || ' ' || Статус) FROM Провод WHERE Номер > 1) || ' | ' || (SELECT group_concat(Имя || ' ' || Доп3) FROM Опора WHERE Номер > 4)"))
    End Sub

    ' After an .sdf (with photo fields) and a .db, a third merge still finds each field of the
    ' loaded grids at its index: a fitting marked new in that .db is added.
    <Fact>
    Public Sub ThirdMergeAfterSdfAndDbAddsNewFitting()
        Assert.Equal("SO 999", Merge({"Database1.sdf", Path.Combine("База", "DatabaseLEPPRO.db"), Path.Combine("База", "DatabaseLEPPRO.db")}, "INSERT INTO Каталог (Номер, Позиция, Имя, ДОП2) VALUES (2, 'SO 999', 'Зажим', 'SO 999^Зажим^2')", "SELECT group_concat(Позиция) FROM Каталог WHERE Номер > 1"))
    End Sub

    ' A project the current catalogue holds, changed in an .sdf whose fields it leaves empty (NULL)
    ' hold, is saved with the others.
    <Fact>
    Public Sub MatchedProjectWithEmptySdfFieldsIsSaved()
        Assert.Equal("5", Merge({"Database1.sdf"}, "INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Тяжение, Доп1) VALUES (1, 'ВЛИ 0,4кВ СИП', 'СИП', 'ВЛ 0,4кВ', '5', '1')", "SELECT Тяжение FROM Проект WHERE Номер = 1"))
    End Sub

    ' A fitting of an .sdf marked as the user's own ("1"), new to the current catalogue, is added
    ' with its code and article.
    <Fact>
    Public Sub AddedSdfFittingKeepsCodeAndArticle()
        Assert.Equal("12345^A-7^2", Merge({"Database1.sdf"}, "INSERT INTO Каталог (Номер, Позиция, Имя, Производитель, ДОП2) VALUES (1, 'SOT 29', 'Зажим ответвительный', 'НИЛЕД', '12345^A-7^1')", "SELECT ДОП2 FROM Каталог WHERE Позиция = 'SOT 29'"))
    End Sub

    ' The current catalogue refuses to save a changed project: the user is told so.
    <Fact>
    Public Sub FailedSaveIsShown()
        Merge({"Database1.sdf"}, "INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Тяжение, Доп1) VALUES (1, 'ВЛИ 0,4кВ СИП', 'СИП', 'ВЛ 0,4кВ', '5', '1')", "SELECT 1",
              "CREATE TRIGGER locked BEFORE UPDATE ON Проект BEGIN SELECT RAISE(ABORT, 'locked'); END")
        Assert.Contains("Ошибка", Shown)
    End Sub

    ''' <summary>Loads a copy of the shipped catalogue as the program's start does, then merges
    ''' copies of the shipped files <paramref name="files"/> one after another through the settings
    ''' window's button, the last one changed by <paramref name="change"/>, and returns what
    ''' <paramref name="query"/> reads from the current file.</summary>
    Private Shared Function Merge(files As String(), change As String, query As String, Optional current As String = "SELECT 1") As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_j17d_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        File.Copy(Path.Combine(Here, "База", "DatabaseLEPPRO.db"), work)
        Shown.Clear()
        Try
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand(current, connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки
                settings.Show()
                For i As Integer = 0 To files.Length - 1
                    Dim old As String = Path.Combine(folder, "old" & i & Path.GetExtension(files(i)))
                    File.Copy(Path.Combine(Here, files(i)), old)
                    If i = files.Length - 1 Then
                        Using connection As New SQLiteConnection("Data Source=" & old), command As New SQLiteCommand(change, connection)
                            connection.Open()
                            command.ExecuteNonQuery()
                        End Using
                    End If
                    Using answer As New Timer() With {.Interval = 300}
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
                        settings.Button8.PerformClick()
                    End Using
                Next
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
