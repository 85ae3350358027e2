Imports System.Data.SQLite

Public Class CatalogueUpdateTests
    ' With ПутьБД unset the start works on the user's own copy of the program's catalogue,
    ' and "Обновить базу данных до версии программы" backs it up, puts the program's catalogue in
    ' its place and adds back the wire the user had added (status "2"). The user's folder is a
    ' temporary one (XDG_CONFIG_HOME, where Mono puts the application data); the program's
    ' catalogue stands beside the runner, the program's folder here, for the time of the test.
    <Fact>
    Public Sub UpdateWithDefaultSettingsKeepsUserCatalogue()
        Dim config As String = Path.Combine(Path.GetTempPath(), "telrevan_user_" & Guid.NewGuid().ToString("N"))
        Dim before As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim shipped As String = Path.Combine(Application.StartupPath, "База")
        Dim made As Boolean = Not Directory.Exists(shipped)
        If made Then Directory.CreateDirectory(shipped)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CatalogueUpdateTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), Path.Combine(shipped, "DatabaseLEPPRO.db"), True)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        Try
            TELREVAN.My.MySettings.Default.ПутьБД = ""
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.Настройки()
            Dim folder As String = Path.Combine(config, "TELREVAN", "База")
            Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
            Assert.Equal(folder, start.PUTBAZASQLite)
            Assert.Equal(File.ReadAllBytes(Path.Combine(shipped, "DatabaseLEPPRO.db")), File.ReadAllBytes(work))
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("INSERT INTO Провод (Номер, TELREVAN, [Марка провода], Изготовитель, Статус) VALUES (7, 'СИП-4', '4х16', 'Свой', '2')", connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)

            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.GetType().Name = "MessageBoxForm").ToList()
                                                dialog.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                answer.Start()
                settings.Show()
                settings.Button5.PerformClick()
            End Using

            Dim backup As String = Directory.GetFiles(Path.Combine(folder, "Сохраненные базы")).Single()
            For Each file In {work, backup}
                Using connection As New SQLiteConnection("Data Source=" & file), command As New SQLiteCommand("SELECT group_concat(TELREVAN || ' ' || [Марка провода] || ' ' || Статус, '; ') FROM Провод", connection)
                    connection.Open()
                    Assert.Equal("СИП-2 3х35+1х54,6 1; СИП-4 4х16 2", command.ExecuteScalar())
                End Using
            Next
            Assert.Equal(2, TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView5.Rows.Count)
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", before)
            SQLiteConnection.ClearAllPools()
            If Directory.Exists(config) Then Directory.Delete(config, True)
            If made Then Directory.Delete(shipped, True)
        End Try
    End Sub

    ' When the backup can't be made (a file stands where the backups' folder goes), the update
    ' stops and the user's catalogue, with the wire the user added, is not replaced by the program's.
    <Fact>
    Public Sub UpdateWithoutBackupKeepsUserCatalogue()
        Dim catalogue As String = Path.Combine(Path.GetDirectoryName(GetType(CatalogueUpdateTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_nobackup_" & Guid.NewGuid().ToString("N"))
        Dim shipped As String = Path.Combine(Application.StartupPath, "База")
        Dim made As Boolean = Not Directory.Exists(shipped)
        If made Then Directory.CreateDirectory(shipped)
        File.Copy(catalogue, Path.Combine(shipped, "DatabaseLEPPRO.db"), True)
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        File.Copy(catalogue, work)
        File.WriteAllText(Path.Combine(folder, "Сохраненные базы"), "")
        Try
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("INSERT INTO Провод (Номер, TELREVAN, [Марка провода], Изготовитель, Статус) VALUES (7, 'СИП-4', '4х16', 'Свой', '2')", connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)

            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.GetType().Name = "MessageBoxForm").ToList()
                                                dialog.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                answer.Start()
                settings.Show()
                settings.Button5.PerformClick()
            End Using

            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT group_concat(TELREVAN || ' ' || [Марка провода], '; ') FROM Провод", connection)
                connection.Open()
                Assert.Equal("СИП-2 3х35+1х54,6; СИП-4 4х16", command.ExecuteScalar())
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(folder, True)
            If made Then Directory.Delete(shipped, True)
        End Try
    End Sub
End Class
