Public Class ProfileWireTests
    ' J11: "Перестроить анкерный пролёт" in the profile editor draws the wire of each span of the
    ' anchor section. Poles А1, П1, А1 at 0, 60 and 130 m carry СИП-2 3х35+1х54,6 at 9 m (the
    ' wires dialog's record, stored by OBNOVITRASCHET); at 25 m/s (γ = 11,195/54,6 N/(m·mm²)) it is
    ' strung at 128,21 MPa in the longest span, f = 0,980 m at 70 m and 0,980·(60/70)² = 0,72 m
    ' at 60 m: the curves sag so far at mid-span.
    <Fact>
    Public Sub RebuildDrawsWireInEachSpan()
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each pole In {({0.0, "А1", "N-1"}), ({60.0, "П1", "N-2"}), ({130.0, "А1", "N-3"})}
            Dim b As Object = doc.ModelSpace.InsertBlock(New Double() {CDbl(pole(0)), 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            b.Layer = "VL1"
            b.GetAttributes()(3).TextString = "х(СИП-2 3х35+1х54,6)"
            b.GetAttributes()(5).TextString = pole(1)
            b.GetAttributes()(6).TextString = pole(2)
        Next
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_wire_" & Guid.NewGuid().ToString("N") & ".db")
        Dim here As String = IO.Path.GetDirectoryName(GetType(ProfileWireTests).Assembly.Location)
        IO.File.Copy(IO.Path.Combine(here, "База", "DatabaseLEPPRO.db"), work)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
        IO.File.Copy(IO.Path.Combine(here, "Файлы", "Профиль ВЛ.dwg"), template, True)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        Try
            m.Show()
            m.PROVOD1 = "Крюк*9000*0*1^"
            m.PROVOD2 = m.PROVOD1
            For Each c In {1, 5}
                m.stolbec = c
                m.OBNOVITRASCHET()
            Next
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                otvet.Start()
                pr.ToolStripButton8.PerformClick()
                otvet.Stop()
            End Using
            Dim wires = CType(m.Activdoc99.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.Layer = "Профиль ВЛ_Провод").Select(Function(e) CType(e.Coordinates, Double())).ToList()
            Assert.Equal(2, wires.Count)
            Assert.Equal({0.0, 9.0, 60.0, 9.0}, {wires(0)(0), wires(0)(1), wires(0)(wires(0).Length - 3), wires(0)(wires(0).Length - 2)})
            Assert.Equal({30.0, 8.28}, {wires(0)(90), Math.Round(wires(0)(91), 2)})
            Assert.Equal({95.0, 8.02}, {wires(1)(105), Math.Round(wires(1)(106), 2)})
        Finally
            otvet.Dispose()
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
