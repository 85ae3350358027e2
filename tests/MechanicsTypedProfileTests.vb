Public Class MechanicsTypedProfileTests
    ' A ground mark and a span typed into the "Профиль" grid after the profile was built are
    ' those of the profile that "Профиль..." builds next: its editor shows them at that pole and
    ' leaves them in the grid, its own writes keeping its profile (it reopened the older profile
    ' and wrote 0,00 and 60,00 back).
    <Fact>
    Public Sub ProfileTakesTypedMarkAndSpan()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsTypedProfileTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single().Dispose()
            m.TabControl1.SelectedIndex = 0
            For Each typed In {({3, 12, "5"}), ({4, 8, "50"})}
                m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(CInt(typed(0)), CInt(typed(1)))
                m.DataGridView2P.BeginEdit(True)
                m.DataGridView2P.EditingControl.Text = CStr(typed(2))
                m.DataGridView2P.EndEdit()
            Next
            m.ToolStripButton4.PerformClick()
            Dim built As Object = m.Activdoc99
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox1.SelectedIndex = 1
                Assert.Equal({"5,00", "50,00", "5,00", "50,00"}, {pr.TextBox5.Text, pr.TextBox4.Text, CStr(m.DataGridView2P.Item(3, 12).Value), CStr(m.DataGridView2P.Item(4, 8).Value)})
                Assert.Same(built, m.Activdoc99)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
