Imports System.Data.SQLite
Imports System.Reflection

' J10: the database editor (Редактор_БАЗЫ) loads a user's .sdf catalogue with its "ЗАГРУЗИТЬ Базу
' Данных" button; the loaded posts' grid keeps each field at the index the comparison and the merge
' read (the category after the photo), as the grid is shown.
Public Class CatalogueJ10EditorLoadTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    <Fact>
    Public Sub LoadedPostKeepsCategoryAfterPhoto()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueJ10EditorLoadTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim user As String = Path.Combine(dir, "user.sdf")
        File.Copy(Path.Combine(here, "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        File.Copy(Path.Combine(here, "Database1.sdf"), user)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Using connection As New SQLiteConnection("Data Source=" & user), command As New SQLiteCommand("INSERT INTO [Стойка ж/б] VALUES (1, 'СВ105-5', 'Стойка', '10500', '0,4', '1', '5', '', '', NULL, 'Железобетонные элементы', 'Свой', 'ГОСТ')", connection)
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
            End Using
            Assert.Equal({"Фото", "Типаж", "Свой"}, {ed.DataGridView40.Columns(10).DataPropertyName, ed.DataGridView40.Columns(11).DataPropertyName, CStr(ed.DataGridView40.Item(12, 0).Value)})
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
