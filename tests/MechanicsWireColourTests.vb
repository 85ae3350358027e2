Public Class MechanicsWireColourTests
    ' The colour chosen with "Цвет" for "Цвет 1" paints the wires that the profile editor's
    ' "Перестроить анкерный пролёт" draws (it was kept as a number, which the rebuild's test
    ' against "" refused, so each wire stayed black).
    <Fact>
    Public Sub ChosenColourPaintsRebuiltWires()
        Dim work As String = Nothing
        Dim m = ProfileWireTests.Линия({New Object() {0.0, "А1", "N-1"}, New Object() {60.0, "П1", "N-2"}, New Object() {130.0, "А1", "N-3"}}, work)
        Try
            m.Button16.ForeColor = Drawing.Color.Red
            Dim ok As New Timer With {.Interval = 300}
            AddHandler ok.Tick, Sub()
                                    For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot m).ToList()
                                        For Each b In okno.Controls.OfType(Of Button)().Where(Function(k) k.Text = "OK")
                                            b.PerformClick()
                                        Next
                                    Next
                                End Sub
            ok.Start()
            m.Button16.PerformClick()
            ok.Dispose()
            ProfileWireTests.Перестроить(m, 0)
            Dim wires = CType(m.Activdoc99.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.Layer = "Профиль ВЛ_Провод").ToList()
            Assert.Equal(2, wires.Count)
            For Each w In wires
                Assert.Equal({255, 0, 0}, {CInt(w.TrueColor.Red), CInt(w.TrueColor.Green), CInt(w.TrueColor.Blue)})
            Next
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
