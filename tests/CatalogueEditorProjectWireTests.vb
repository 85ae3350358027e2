Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) adds a loaded project to a working catalogue that holds no
' project yet but holds the project's wire: the wire's project flags become that one project's list.
Public Class CatalogueEditorProjectWireTests
    <Fact>
    Public Sub ProjectAddedToEmptyCatalogueListsItsWire()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorProjectWireTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_catalogue_editor_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim work As String = Path.Combine(dir, "Database1.sdf"), user As String = Path.Combine(dir, "user.sdf")
        For Each file1 In {work, user}
            File.Copy(Path.Combine(here, "Database1.sdf"), file1)
            Using connection As New SQLiteConnection("Data Source=" & file1), command As New SQLiteCommand("INSERT INTO ""Провода Zalnonix"" (Номер, TELREVAN, ""Марка провода"", ""Наружный диаметр, мм"", ""Масса провода, кг/км"", ""Расшифровка TELREVAN"", Изготовитель, Прочность, ""Сопротивление жилы"", Проект, Sжилы) VALUES (1, 'СИП-2', '3х35', '30', '500', 'Провод', 'ЗаводПров', '10', '0,868', @flags, '35')", connection)
                command.Parameters.AddWithValue("@flags", If(file1 = user, "1", ""))
                connection.Open()
                command.ExecuteNonQuery()
                If file1 = user Then command.CommandText = "INSERT INTO Проект VALUES (1, 'ВЛИ-2', 'Проектирование ВЛ', '0,4кВ', '1*4,5', '', '', '')" : command.ExecuteNonQuery()
            End Using
        Next
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim ed As TELREVAN.Редактор_БАЗЫ = forms.GetType().GetProperty("Редактор_БАЗЫ").GetValue(forms)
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
                ' The project row's add button (column 11).
                GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("DataGridView10_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.DataGridView10, New DataGridViewCellEventArgs(11, 0)})
            End Using
            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT Проект FROM ""Провода Zalnonix""", connection)
                connection.Open()
                Assert.Equal("1", CStr(command.ExecuteScalar()))
            End Using
        Finally
            ed.Dispose()
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
