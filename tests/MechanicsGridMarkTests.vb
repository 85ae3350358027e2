Public Class MechanicsGridMarkTests
    ' A ground mark set on the "Профиль" tab (DataGridView2P, typed there or written by the
    ' profile editor) is the pole's mark that the pole editor shows and applies (it reads the
    ' "Опоры" tab, DataGridView1P); it showed 0,00 and ПРИМЕНИТЬ wrote that over the mark.
    <Fact>
    Public Sub ProfileMarkReachesPoleEditor()
        Dim work As String = Nothing
        Try
            MechanicsPoleMarkTests.Редактор(2, work).Close()
            Dim m = TELREVAN.My.MyProject.Forms.Механика
            m.DataGridView2P.Item(3, 12).Value = "102,5"
            m.ToolStripButton2.PerformClick()
            Using p = Application.OpenForms.OfType(Of TELREVAN.Механика_Редактор_опоры)().Single()
                Assert.Equal("102,5", p.TextBox2.Text)
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
