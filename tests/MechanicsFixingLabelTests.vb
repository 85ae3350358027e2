Public Class MechanicsFixingLabelTests
    ' The profile editor's list of the pole's posts (catalogue column "Стойка", kept in row 14
    ' as the pole editor's "Закрепление") is captioned "Закрепление:".
    <Fact>
    Public Sub ProfileEditorNamesFixing()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsFixingLabelTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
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

Public Class MechanicsNextPoleWiresTests
    ' Wires set for the next pole ("Провода на опоре 2") reach that pole and leave the
    ' selected pole's own wires as they are.
    <Fact>
    Public Sub NextPoleWiresKeepThisPole()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            m.DataGridView1P.Item(1, 5).Tag = "Крюк*7000*300*1^"
            Using timer As New Timer With {.Interval = 300}
                AddHandler timer.Tick, Sub()
                                           For Each d In Application.OpenForms.OfType(Of TELREVAN.Механика_провода)().ToList()
                                               timer.Stop()
                                               d.ToolStripButton1.PerformClick()
                                               d.DataGridView50.Item(1, 0).Value = "8000"
                                               d.DataGridView50.Item(3, 0).Value = "СИП-2 3х35+1х54,6 - №1"
                                               d.Button1.PerformClick()
                                           Next
                                       End Sub
                timer.Start()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.PictureBox2, {EventArgs.Empty})
            End Using
            Assert.Equal("*8000*0*1^", m.DataGridView1P.Item(3, 5).Tag)
            Assert.Equal("Крюк*7000*300*1^", m.DataGridView1P.Item(1, 5).Tag)
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class

Public Class MechanicsProfileTypesTests
    ' The profile editor offers the catalogue's projects as the pole's type (as the pole
    ' editor does), not the drawing's line VL1.
    <Fact>
    Public Sub ProfileEditorListsProjects()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsProfileTypesTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                Assert.Equal({"ВЛИ 0,4кВ СИП"}, pr.ComboBox1.Items.Cast(Of String)().ToArray())
                Assert.Equal("ВЛИ 0,4кВ СИП", pr.ComboBox1.Text)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
