Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) adds a loaded catalogue's new stand to the working catalogue
' with the add column of the loaded stands' grid.
Public Class CatalogueEditorStandAddTests
    Private Shared Sub Выполнить(file As String, sql As String)
        Using connection As New SQLiteConnection("Data Source=" & file), command As New SQLiteCommand(sql, connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' Answers Yes to every message box and opens the given file in an open-file window.
    Private Shared Function Ответ(user As String) As Timer
        Dim answer As New Timer() With {.Interval = 300}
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
        Return answer
    End Function

    ' Another program stored a stand under the number the editor gives the new one: the save fails,
    ' and the loaded stand stays new, so it can be added again.
    <Fact>
    Public Sub FailedSaveLeavesStandNew()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorStandAddTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_standadd_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim work As String = Path.Combine(dir, "Database1.sdf")
        Dim user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), work)
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        Dim stand As String = "INSERT INTO [Стойка ж/б] VALUES (1, 'СВ105-5', 'Стойка', '10500', '0,4', '1', '5', '', '', NULL, 'Железобетонные элементы', 'Свой', 'ГОСТ')"
        Выполнить(user, stand)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim ed As TELREVAN.Редактор_БАЗЫ = TELREVAN.My.MyProject.Forms.Редактор_БАЗЫ
        Try
            Using answer = Ответ(user)
                ed.Show()
                ed.ToolStripButton14.PerformClick()
            End Using
            Выполнить(work, stand.Replace("СВ105-5", "СВ110-5"))
            Using answer = Ответ(user)
                GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("DataGridView40_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.DataGridView40, New DataGridViewCellEventArgs(16, 0)})
            End Using
            Assert.Equal("2", CStr(ed.DataGridView40.Item(14, 0).Tag))
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' A loaded stand whose standard is longer than the catalogue holds can't be added: the user is
    ' told, and no notice says the stand was added.
    <Fact>
    Public Sub StandThatDoesNotFitIsNotReportedAdded()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorStandAddTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_standadd_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        Выполнить(user, "INSERT INTO [Стойка ж/б] VALUES (1, 'СВ105-5', 'Стойка', '10500', '0,4', '1', '5', '', '', NULL, 'Железобетонные элементы', 'Свой', '" & String.Join(", ", Enumerable.Repeat("ГОСТ 26071-84", 8)) & "')")
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim ed As TELREVAN.Редактор_БАЗЫ = TELREVAN.My.MyProject.Forms.Редактор_БАЗЫ
        Try
            Using answer = Ответ(user)
                ed.Show()
                ed.ToolStripButton14.PerformClick()
            End Using
            Dim toasts As Integer = Application.OpenForms.OfType(Of TELREVAN.ToastForm).Count()
            Using answer = Ответ(user)
                GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("DataGridView40_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.DataGridView40, New DataGridViewCellEventArgs(16, 0)})
            End Using
            Assert.Equal(toasts, Application.OpenForms.OfType(Of TELREVAN.ToastForm).Count())
            Assert.Equal("2", CStr(ed.DataGridView40.Item(14, 0).Tag))
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
