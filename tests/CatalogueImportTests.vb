Imports System.Data.SQLite

Public Class CatalogueImportTests
    Private Shared ReadOnly Каталог As String = Path.Combine(Path.GetDirectoryName(GetType(CatalogueImportTests).Assembly.Location), "База", "DatabaseLEPPRO.db")

    ' The .db branch: a wire marked new (status "2") in an older SQLite catalogue is added to the
    ' current catalogue file.
    <Fact>
    Public Sub ImportAddsNewWireFromDbCatalogue()
        Assert.Equal({"СИП-2 3х50+1х54,6"}, Import(".db"))
    End Sub

    ' An older SQLite catalogue whose extension is written in capitals takes the .db branch.
    <Fact>
    Public Sub ImportAddsNewWireFromDbCatalogueNamedInCapitals()
        Assert.Equal({"СИП-2 3х50+1х54,6"}, Import(".DB"))
    End Sub

    ' The .sdf branch: the same through the SQL Server Compact stand-in, whose file names the wire
    ' and post tables "Провода Zalnonix" and "Стойка ж/б".
    <Fact>
    Public Sub ImportAddsNewWireFromSdfCatalogue()
        Assert.Equal({"СИП-2 3х50+1х54,6"}, Import(".sdf"))
    End Sub

    ''' <summary>Loads a copy of the shipped catalogue as the program's start does, makes an older
    ''' catalogue beside it, runs the import button with its dialogs answered, and returns the wires
    ''' that the catalogue file holds besides the shipped one.</summary>
    Private Shared Function Import(extension As String) As String()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_import_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        Dim old As String = Path.Combine(folder, "old" & extension)
        File.Copy(Каталог, work)
        File.Copy(Каталог, old)
        Try
            Using connection As New SQLiteConnection("Data Source=" & old)
                connection.Open()
                Dim sql As String = "UPDATE Провод SET [Марка провода] = '3х50+1х54,6', Статус = '2'"
                If extension = ".sdf" Then sql &= "; ALTER TABLE Провод RENAME TO [Провода Zalnonix]; ALTER TABLE Стойка RENAME TO [Стойка ж/б]"
                Using command As New SQLiteCommand(sql, connection)
                    command.ExecuteNonQuery()
                End Using
            End Using

            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            ' The main window's "Настройки" opens the settings window.
            TELREVAN.My.MyProject.Forms.Form1.ToolStripButton12.PerformClick()
            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
                ' Yes to the question, OK to the closing message, and the old file typed into the file dialog.
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                If dialog.GetType().Name = "MessageBoxForm" Then
                                                    dialog.DialogResult = DialogResult.Yes
                                                Else
                                                    dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = old
                                                    dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Open").PerformClick()
                                                End If
                                            Next
                                        End Sub
                answer.Start()
                Assert.True(settings.Visible)
                settings.Button8.PerformClick()
            End Using

            Dim wires As New List(Of String)
            Using connection As New SQLiteConnection("Data Source=" & work)
                connection.Open()
                Using command As New SQLiteCommand("SELECT TELREVAN || ' ' || [Марка провода] FROM Провод WHERE Номер > 1", connection), reader = command.ExecuteReader()
                    While reader.Read()
                        wires.Add(reader.GetString(0))
                    End While
                End Using
            End Using
            Return wires.ToArray()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(folder, True)
        End Try
    End Function
End Class
