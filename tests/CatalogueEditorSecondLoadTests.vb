Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) loads a second user catalogue after a first, which rebuilds
' the form: the program stays open and the working catalogue's projects are compared again.
Public Class CatalogueEditorSecondLoadTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "telrevan_j10d_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly ed As TELREVAN.Редактор_БАЗЫ

    ' The working catalogue holds the project ВЛИ-2; the user's file holds the same project and a fitting.
    Public Sub New()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorSecondLoadTests).Assembly.Location)
        Directory.CreateDirectory(dir)
        Dim user As String = Path.Combine(dir, "user.sdf")
        For Each file In {Path.Combine(dir, "Database1.sdf"), user}
            IO.File.Copy(Path.Combine(here, "Database1.sdf"), file)
            Using connection As New SQLiteConnection("Data Source=" & file), command As New SQLiteCommand("INSERT INTO Проект VALUES (1, 'ВЛИ-2', 'Проектирование ВЛ', '0,4кВ', '1*4,5', '', '', '')", connection)
                connection.Open()
                command.ExecuteNonQuery()
                If file = user Then command.CommandText = "INSERT INTO Каталог (Номер, Позиция, Производитель) VALUES (1, 'KL-1', 'Z')" : command.ExecuteNonQuery()
            End Using
        Next
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ed = forms.GetType().GetProperty("Редактор_БАЗЫ").GetValue(forms)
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
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ed.Dispose()
        SQLiteConnection.ClearAllPools()
        Directory.Delete(dir, True)
    End Sub

    ' The grids the rebuild drops, painted with the comparison's DBNull marks, ended the program.
    <Fact>
    Public Sub SecondLoadLeavesTheEditorOpen()
        Assert.False(ed.IsDisposed)
        Assert.True(ed.Visible)
    End Sub

    ' The working project shows its fields and matches the loaded one of the same cipher.
    <Fact>
    Public Sub SecondLoadComparesWithTheWorkingProjects()
        Assert.Equal("ВЛИ-2", ed.DataGridView1.Item(2, 0).Value)
        Assert.Equal("1", ed.DataGridView10.Item(9, 0).Tag)
    End Sub
End Class
