Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) compares a loaded .sdf catalogue with the working one; a
' project that both hold alike, its pole too, is marked as matching.
Public Class CatalogueEditorSameProjectTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    <Fact>
    Public Sub SameProjectWithPoleMatches()
        Dim ed As TELREVAN.Редактор_БАЗЫ = Загрузить("")
        Assert.Equal("1", CStr(ed.DataGridView10.Item(9, 0).Tag))
        ed.Dispose()
    End Sub

    ' Its filter "Скрыть одинаковые позиции!" hides that project, the first row, where the grid's
    ' binding stands, and leaves a new one in view.
    <Fact>
    Public Sub HidingSameProjectsHidesFirstRow()
        Dim ed As TELREVAN.Редактор_БАЗЫ = Загрузить("INSERT INTO Проект VALUES (2, 'ВЛ 6кВ', 'Проект', 'ВЛ 6кВ', '3*4000', '', '', '')")
        ed.ComboBox2.SelectedIndex = 1
        Assert.Equal({False, True}, {ed.DataGridView10.Rows(0).Visible, ed.DataGridView10.Rows(1).Visible})
        ed.Dispose()
    End Sub

    ''' <summary>Opens the editor on a working catalogue and loads a user's .sdf, both holding one
    ''' project with one pole, the user's changed by <paramref name="change"/>.</summary>
    Private Shared Function Загрузить(change As String) As TELREVAN.Редактор_БАЗЫ
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorSameProjectTests).Assembly.Location)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edsame_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim user As String = Path.Combine(dir, "user.sdf")
        For Each file1 In {Path.Combine(dir, "Database1.sdf"), user}
            File.Copy(Path.Combine(here, "Database1.sdf"), file1)
            Using connection As New SQLiteConnection("Data Source=" & file1), command As New SQLiteCommand("INSERT INTO Проект VALUES (1, 'ВЛ 10кВ', 'Проект', 'ВЛ 10кВ', '3*6000', '', '', ''); INSERT INTO Опора (Номер, Имя, Тип, Проект) VALUES (1, 'П10-1', 'Промежуточная', 'ВЛ 10кВ');" & If(file1 = user, change, ""), connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
        Next
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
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
            Return ed
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Function
End Class
