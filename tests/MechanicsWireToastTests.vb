Public Class MechanicsWireToastTests
    ' Adding a wire in the pole editor shows its confirmation ("Провод добавлен!!!").
    <Fact>
    Public Sub AddedWireIsConfirmed()
        Dim work As String = Nothing
        Try
            Using p = MechanicsPoleMarkTests.Редактор(1, work)
                p.ToolStripButton2.PerformClick()
                Assert.Equal(1, p.DataGridView51.RowCount)
                Assert.Single(Application.OpenForms.OfType(Of TELREVAN.ToastForm)())
            End Using
        Finally
            For Each t In Application.OpenForms.OfType(Of TELREVAN.ToastForm)().ToList()
                t.Dispose()
            Next
            TELREVAN.My.MyProject.Forms.Механика.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
