Imports System.Data.SQLite
Imports System.Reflection

' The database editor (Редактор_БАЗЫ) loads a user's .sdf catalogue with its "ЗАГРУЗИТЬ Базу
' Данных" button; the loaded posts' grid keeps each field at the index the comparison and the merge
' read (the category after the photo), as the grid is shown.
Public Class CatalogueEditorLoadTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Каталог).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    <Fact>
    Public Sub LoadedPostKeepsCategoryAfterPhoto()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorLoadTests).Assembly.Location)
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

    ' Opens the editor on a working catalogue prepared by workSql and, when userSql is given, loads
    ' a user's catalogue prepared by it, as the "ЗАГРУЗИТЬ Базу Данных" button does.
    Private Shared Function Редактор(dir As String, workSql As String, userSql As String) As TELREVAN.Редактор_БАЗЫ
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueEditorLoadTests).Assembly.Location)
        Dim user As String = Path.Combine(dir, "user.sdf")
        For Each pair In {(Path.Combine(dir, "Database1.sdf"), workSql), (user, userSql)}
            File.Copy(Path.Combine(here, "Database1.sdf"), pair.Item1)
            If pair.Item2 Is Nothing Then Continue For
            Using connection As New SQLiteConnection("Data Source=" & pair.Item1), command As New SQLiteCommand(pair.Item2, connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
        Next
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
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
            If userSql IsNot Nothing Then ed.ToolStripButton14.PerformClick()
        End Using
        Return ed
    End Function

    Private Const Провода As String = "INSERT INTO ""Провода Zalnonix"" (Номер, TELREVAN, ""Марка провода"", Изготовитель, Проект) VALUES "

    ' A wire with no project flags at all (NULL) stands first; the project still lists the wire after it.
    <Fact>
    Public Sub WireWithoutFlagsLeavesLaterWiresInTheirProject()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim ed = Редактор(dir, "INSERT INTO Проект VALUES (1, 'ВЛИ-2', 'Проектирование ВЛ', '0,4кВ', '1*4,5', '', '', ''); " &
                              Провода & "(1, 'АС', '50/8', 'Завод', NULL), (2, 'СИП-2', '3х35', 'Завод', '1')", Nothing)
            Assert.Equal("СИП-2#3х35#Завод", CStr(ed.DataGridView1.Item(0, 0).Tag))
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' The loaded catalogue holds one wire, the working one two: the wire's card still finds its
    ' working twin, the second row of the working grid.
    <Fact>
    Public Sub WireCardFindsWorkingWireBeyondLoadedCount()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim info As TELREVAN.Редактор_БАЗЫ_Info = Форма("Редактор_БАЗЫ_Info")
        Try
            Dim ed = Редактор(dir, Провода & "(1, 'АС', '50/8', 'Завод', ''), (2, 'СИП-2', '3х35', 'Завод', '')", Провода & "(1, 'СИП-2', '3х35', 'Завод', '')")
            GetType(TELREVAN.Редактор_БАЗЫ).GetMethod("DataGridView20_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, {ed.DataGridView20, New DataGridViewCellEventArgs(30, 0)})
            Assert.Equal("3х35", CStr(info.DataGridView1(1, 1).Value))
            ed.Dispose()
        Finally
            info.Dispose()
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Mark and maker differ though their joined text is the same: the loaded item is new, not a
    ' changed version of the working one.
    <Fact>
    Public Sub ItemWithOtherMarkAndMakerIsNew()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim ed = Редактор(dir, "INSERT INTO Каталог VALUES (1, 'СК-1', '', '', '', '', '', NULL, '', '', '1Завод', '', '', '', '', '', '', '', '', '', '', '', '')",
                              "INSERT INTO Каталог VALUES (1, 'СК-11', '', '', '', '', '', NULL, '', '', 'Завод', '', '', '', '', '', '', '', '', '', '', '', '')")
            Assert.Equal("2", CStr(ed.DataGridView50.Item(24, 0).Tag))
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Wires both catalogues hold, with fields left empty (NULL) in each: every wire is compared and
    ' marked, the last one too.
    <Fact>
    Public Sub WiresWithEmptyFieldsAreAllMarked()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_edload_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim wires As String = Провода & "(1, 'АС', '50/8', 'Завод', ''), (2, 'СИП-2', '3х35', NULL, '')"
            Dim ed = Редактор(dir, wires, wires)
            Assert.Equal("1 1", CStr(ed.DataGridView20(29, 0).Tag) & " " & CStr(ed.DataGridView20(29, 1).Tag))
            ed.Dispose()
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
