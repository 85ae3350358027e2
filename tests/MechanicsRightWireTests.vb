Public Class MechanicsRightWireTests
    ' A wire placed on the right side of each pole ("^type*H*S*n", as the pole editor adds
    ' it) is drawn in each span of the anchor section by "Перестроить анкерный пролёт".
    <Fact>
    Public Sub RightSideWireIsDrawn()
        Dim work As String = Nothing
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            MechanicsPoleMarkTests.Редактор(1, work).Dispose()
            TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
            Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MechanicsRightWireTests).Assembly.Location), "Файлы", "Профиль ВЛ.dwg"), template, True)
            m.PROVOD1 = "^Крюк*9000*0*1"
            m.PROVOD2 = m.PROVOD1
            For c As Integer = 1 To m.DataGridView2P.ColumnCount - 1 Step 4
                m.stolbec = c
                m.OBNOVITRASCHET()
            Next
            Dim otvet As New Timer With {.Interval = 300}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                otvet.Start()
                pr.ToolStripButton8.PerformClick()
                otvet.Stop()
            End Using
            otvet.Dispose()
            Assert.Equal(2, CType(m.Activdoc99.ModelSpace, IEnumerable).Cast(Of Object)().Count(Function(e) e.Layer = "Профиль ВЛ_Провод"))
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
