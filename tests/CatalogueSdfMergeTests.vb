Imports System.Data.SQLite

Public Class CatalogueSdfMergeTests
    ' The .sdf branch on the shipped older catalogue, whose tables hold photo (image) fields: a post
    ' (status "2" in column 8) and a fitting (third part "2" of column 21) added to a copy of
    ' Database1.sdf reach the current catalogue file through the settings window's merge.
    <Fact>
    Public Sub MergeFromShippedSdfAddsNewPostAndFitting()
        Dim here As String = Path.GetDirectoryName(GetType(CatalogueSdfMergeTests).Assembly.Location)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telrevan_sdf_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim work As String = Path.Combine(folder, "DatabaseLEPPRO.db")
        Dim old As String = Path.Combine(folder, "old.sdf")
        File.Copy(Path.Combine(here, "База", "DatabaseLEPPRO.db"), work)
        File.Copy(Path.Combine(here, "Database1.sdf"), old)
        Try
            Using connection As New SQLiteConnection("Data Source=" & old), command As New SQLiteCommand("INSERT INTO [Стойка ж/б] VALUES (1, 'СВ110-5', 'Стойка', '11000', '0,43', '1,1', '5', 'F200', '2', NULL, 'СВ', 'Свой', 'ГОСТ 23613'); INSERT INTO Каталог VALUES (1, 'SO 999', 'Зажим', 'Анкерное крепление', '300', '10', 'Линейная арматура', NULL, '', '', 'Свой', '', 'ГОСТ', 'шт', '', '16-95', 'СИП-2', '', '', '', '', 'SO 999^Зажим^2', '')", connection)
                connection.Open()
                command.ExecuteNonQuery()
            End Using

            Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
            start.PUTBAZASQLite = folder
            start.SQLite_DB = "Data Source=" & work
            start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
            Using settings = TELREVAN.My.MyProject.Forms.Первоначальная_настройки, answer As New Timer() With {.Interval = 300}
                ' Yes to the question, OK to the closing message, and the old file typed into the file dialog.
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
                settings.Button8.PerformClick()
            End Using

            Using connection As New SQLiteConnection("Data Source=" & work), command As New SQLiteCommand("SELECT (SELECT group_concat(Марка || ' ' || Код || ' ' || Основная, '; ') FROM Стойка WHERE Номер > 1) || ' | ' || (SELECT group_concat(Позиция || ' ' || ДОП2, '; ') FROM Каталог WHERE Номер > 1)", connection)
                connection.Open()
                Assert.Equal("СВ110-5 Свой 2 | SO 999 SO 999^Зажим^2", Convert.ToString(command.ExecuteScalar()))
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
