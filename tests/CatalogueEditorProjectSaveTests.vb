Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) adds a loaded project with its poles to the working catalogue
' with the add column of the loaded projects' grid.
Public Class CatalogueEditorProjectSaveTests
    Private Shared Sub Выполнить(file As String, sql As String)
        Using connection As New SQLiteConnection("Data Source=" & file), command As New SQLiteCommand(sql, connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Const Проект As String = "INSERT INTO Проект VALUES (1, 'ВЛИ-2', 'Проектирование ВЛ', '0,4кВ', '1*4,5', '', '', '')"
    Private Const Опора As String = "INSERT INTO Опора VALUES (1, 'П10-1', 'Промежуточная', '1', '', '', '', '', '', '', NULL, 'ВЛИ-2', '', '', '', '', '', '', '', '', '', '', '', '', '', '')"

    ' Loads a catalogue holding project ВЛИ-2 with pole П10-1, lets another program run conflict on
    ' the working catalogue, then adds the project and checks the editor.
    Private Shared Sub Добавить(conflict As String, check As Action(Of TELREVAN.Редактор_БАЗЫ))
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorProjectSaveTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_projectsave_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim work As String = Path.Combine(dir, "Database1.sdf"), user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), work)
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        Выполнить(user, Проект)
        Выполнить(user, Опора)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim ed As TELREVAN.Редактор_БАЗЫ = TELREVAN.My.MyProject.Forms.Редактор_БАЗЫ
        Try
            Using answer As New Timer() With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                If dialog.GetType().Name = "MessageBoxForm" Then
                                                    dialog.DialogResult = DialogResult.Yes
                                                Else
                                                    dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = user
                                                    dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Open").PerformClick()
                                                End If
                                            Next
                                        End Sub
                answer.Start()
                ed.Show()
                ed.ToolStripButton14.PerformClick()
                Выполнить(work, conflict)
                GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("DataGridView10_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.DataGridView10, New DataGridViewCellEventArgs(11, 0)})
            End Using
            check(ed)
        Finally
            ed.Dispose()
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Another program stored a pole under the number the editor gives the project's pole: the
    ' pole's save fails, and the loaded pole stays new.
    <Fact>
    Public Sub FailedPoleSaveLeavesPoleNew()
        Добавить(Опора.Replace("П10-1", "П10-2"), Sub(ed) Assert.Equal("2", CStr(ed.DataGridView30.Item(27, 0).Tag)))
    End Sub

    ' Another program stored a project under the number the editor gives the new one: the save
    ' fails, and no unsaved project shows in the working catalogue.
    <Fact>
    Public Sub FailedProjectSaveShowsNoProject()
        Добавить(Проект.Replace("ВЛИ-2", "ВЛИ-3"), Sub(ed) Assert.Equal(0, ed.DataGridView1.RowCount))
    End Sub
End Class
