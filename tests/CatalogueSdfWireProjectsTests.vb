Imports System.Data.SQLite

' A project and its wire, new in a user's .sdf catalogue, merged in the settings window
' ("Добавить изменения из пользовательской базы"): the wire is listed for that project, at the
' project's place in the current catalogue, and for no other.
Public Class CatalogueSdfWireProjectsTests
    Private Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(CatalogueSdfWireProjectsTests).Assembly.Location)

    <Fact>
    Public Sub NewWireIsListedForItsNewProject()
        Assert.Equal("СИП-2 1^0 | АС 0^1", Merge("INSERT INTO [Провода Zalnonix] VALUES (1, 'АС', '50/8', '9,6', '195', '', NULL, 'Завод', '17', '0,59', '1', '50', '0,59', '0,4', '210', '', '', '', '', '', '', '3', '0', '', '', '', '', '2')"))
    End Sub

    ' A new wire with empty (NULL) fields, as the database editor leaves its 'Сопротивление жилы', is
    ' saved with its flags too.
    <Fact>
    Public Sub NewWireWithEmptyFieldsKeepsItsProjects()
        Assert.Equal("СИП-2 1^0 | АС 0^1", Merge("INSERT INTO [Провода Zalnonix] (Номер, TELREVAN, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'АС', '50/8', 'Завод', '1', '2')"))
    End Sub

    ' The same after "Обновить базу данных до версии программы", which loads the catalogue again.
    <Fact>
    Public Sub NewWireWithEmptyFieldsKeepsItsProjectsAfterUpdate()
        Assert.Equal("СИП-2 1^0 | АС 0^1", Merge("INSERT INTO [Провода Zalnonix] (Номер, TELREVAN, [Марка провода], Изготовитель, Проект, Доп3) VALUES (1, 'АС', '50/8', 'Завод', '1', '2')", True))
    End Sub

    ''' <summary>Merges a copy of the shipped Database1.sdf holding a new project ВЛ 6кВ, its pole and
    ''' the wire <paramref name="wire"/> into a copy of the shipped catalogue, first updated from the
    ''' program's catalogue if <paramref name="update"/>; returns its wires' flags.</summary>
    Private Shared Function Merge(wire As String, Optional update As Boolean = False) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_sdf_wire_projects_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        Dim old As String = Path.Combine(folder, "old.sdf")
        File.Copy(Path.Combine(Here, "База", "DatabaseLEPPRO.db"), work)
        File.Copy(Path.Combine(Here, "Database1.sdf"), old)
        Dim shipped As String = Path.Combine(Application.StartupPath, "База")
        Dim made As Boolean = update AndAlso Not Directory.Exists(shipped)
        If made Then Directory.CreateDirectory(shipped)
        If update Then File.Copy(work, Path.Combine(shipped, "DatabaseLEPPRO.db"), True)
        Try
            Using connection As New SQLiteConnection("Data Source=" & old), command As New SQLiteCommand("INSERT INTO Проект (Номер, Шифр, Тип, Напряжение, Доп1) VALUES (1, 'ВЛ 6кВ', 'Проект', 'ВЛ 6кВ', '2'); " & wire & "; INSERT INTO Опора (Номер, Имя, Тип, Проект, Доп3) VALUES (1, 'П6', 'Промежуточная', 'ВЛ 6кВ', '2')", connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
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
                settings.Show()
                If update Then settings.Button5.PerformClick()
                settings.Button8.PerformClick()
            End Using
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT group_concat(TELREVAN || ' ' || Проект, ' | ') FROM Провод", connection)
                connection.Open()
                Return Convert.ToString(command.ExecuteScalar())
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(folder, True)
            If made Then Directory.Delete(shipped, True)
        End Try
    End Function
End Class
