Public Class MechanicsJ11cFixingLabelTests
    ' J11: the profile editor's list of the pole's posts (catalogue column "Стойка", kept in row 14
    ' as the pole editor's "Закрепление") is captioned "Закрепление:".
    <Fact>
    Public Sub ProfileEditorNamesFixing()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsJ11PoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsJ11cFixingLabelTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                Assert.Contains("СВ95-3 НИЛЕД", pr.ComboBox3.Items.Cast(Of String)())
                Assert.Equal("Закрепление:", pr.Label3.Text)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
