Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) adds every new entry of a loaded catalogue to the working
' catalogue with its "add all" menu item.
Public Class CatalogueEditorAddAllTests
    Private Shared Sub Выполнить(file As String, sql As String)
        Using connection As New SQLiteConnection("Data Source=" & file), command As New SQLiteCommand(sql, connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' Another program stored a stand under the number the editor gives the new one: the save fails,
    ' the unsaved stand is not shown in the working catalogue, and the loaded stand stays new.
    <Fact>
    Public Sub FailedSaveLeavesStandNew()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorAddAllTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_addall_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim work As String = Path.Combine(dir, "Database1.sdf"), user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), work)
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        Dim stand As String = "INSERT INTO [Стойка ж/б] VALUES (1, 'СВ105-5', 'Стойка', '10500', '0,4', '1', '5', '', '', NULL, 'Железобетонные элементы', 'Свой', 'ГОСТ')"
        Выполнить(user, stand)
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
                Выполнить(work, stand.Replace("СВ105-5", "СВ110-5"))
                GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("ToolStripMenuItem6_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.ToolStripMenuItem6, EventArgs.Empty})
            End Using
            Assert.Equal(0, ed.DataGridView4.RowCount)
            Assert.Equal("2", CStr(ed.DataGridView40.Item(14, 0).Tag))
        Finally
            ed.Dispose()
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
