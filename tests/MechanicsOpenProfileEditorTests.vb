Public Class MechanicsOpenProfileEditorTests
    ' A span typed into the "Профиль" grid while the profile editor is open drops the profile
    ' it edits; stepping that editor (as the user would, were it still open) wrote the previous
    ' pole's span and mark into the grid. The span stays as typed, and the editor that "Профиль..."
    ' opens next shows it.
    <Fact>
    Public Sub TypedSpanStaysWhileEditorWasOpen()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsOpenProfileEditorTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.ToolStripButton4.PerformClick()
            Dim open = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
            m.TabControl1.SelectedIndex = 0
            m.DataGridView2P.CurrentCell = m.DataGridView2P.Item(2, 8)
            m.DataGridView2P.BeginEdit(True)
            m.DataGridView2P.EditingControl.Text = "90"
            m.DataGridView2P.EndEdit()
            If Not open.IsDisposed Then open.ToolStripComboBox1.SelectedIndex = 1
            Assert.Equal({"90", "60,00"}, {CStr(m.DataGridView2P.Item(2, 8).Value), CStr(m.DataGridView2P.Item(4, 8).Value)})
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox1.SelectedIndex = 1
                Assert.Equal("90,00", pr.TextBox1.Text)
            End Using
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
