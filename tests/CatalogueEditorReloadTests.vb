Imports System.Data.SQLite
Imports System.Reflection

' A second load in the database editor (Редактор_БАЗЫ), which rebuilds the form, shows the loaded
' projects' fields before the status columns, at the indexes the comparison reads.
Public Class CatalogueEditorReloadTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    <Fact>
    Public Sub SecondLoadKeepsProjectFieldsInPlace()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorReloadTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edreload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Using connection As New SQLiteConnection("Data Source=" & user), command As New SQLiteCommand("INSERT INTO Проект VALUES (1, 'ВЛИ-2', 'Проектирование ВЛ', '0,4кВ', '1*4,5', '', '', '')", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        Try
            Dim ed As TELREVAN.Редактор_БАЗЫ = Форма("Редактор_БАЗЫ")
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
                ed.ToolStripButton14.PerformClick()
            End Using
            Assert.Equal({"Шифр", "Доп3", ""}, {ed.DataGridView10.Columns(2).DataPropertyName, ed.DataGridView10.Columns(8).DataPropertyName, ed.DataGridView10.Columns(9).DataPropertyName})
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
