Public Class ProfileWireTests
    ' A drawn line of poles (x, type, number) carrying СИП-2 3х35+1х54,6 at 9 m on every pole (the
    ' wires dialog's record, stored by OBNOVITRASCHET), with the catalogue and the profile template
    ' in place; the mechanics window is shown on it.
    Friend Shared Function Линия(poles As Object()(), ByRef work As String) As TELREVAN.Механика
        Dim block As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 20
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(block.ToString())
        For Each pole In poles
            Dim b As Object = doc.ModelSpace.InsertBlock(New Double() {CDbl(pole(0)), 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            b.Layer = "VL1"
            b.GetAttributes()(3).TextString = "х(СИП-2 3х35+1х54,6)"
            b.GetAttributes()(5).TextString = pole(1)
            b.GetAttributes()(6).TextString = pole(2)
        Next
        work = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_wire_" & Guid.NewGuid().ToString("N") & ".db")
        Dim here As String = IO.Path.GetDirectoryName(GetType(ProfileWireTests).Assembly.Location)
        IO.File.Copy(IO.Path.Combine(here, "База", "DatabaseLEPPRO.db"), work)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        TELREVAN.My.MyProject.Forms.Form1.Activdoc = doc
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim template As String = IO.Path.Combine(Application.StartupPath, "Файлы", "Профиль ВЛ.dwg")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(template))
        IO.File.Copy(IO.Path.Combine(here, "Файлы", "Профиль ВЛ.dwg"), template, True)
        Dim m = TELREVAN.My.MyProject.Forms.Механика
        m.Show()
        m.PROVOD1 = "Крюк*9000*0*1^"
        m.PROVOD2 = m.PROVOD1
        For c As Integer = 1 To m.DataGridView2P.ColumnCount - 1 Step 4
            m.stolbec = c
            m.OBNOVITRASCHET()
        Next
        Return m
    End Function

    ' Rebuilds the anchor sections of the poles chosen in the profile editor, answering Yes.
    Friend Shared Sub Перестроить(m As TELREVAN.Механика, ParamArray poles As Integer())
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        m.ToolStripButton4.PerformClick()
        Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
            otvet.Start()
            For Each pole In poles
                pr.ToolStripComboBox1.SelectedIndex = pole
                pr.ToolStripButton8.PerformClick()
            Next
            otvet.Stop()
        End Using
        otvet.Dispose()
    End Sub

    Private Shared Function Провода(m As TELREVAN.Механика) As List(Of Double())
        Return CType(m.Activdoc99.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.Layer = "Профиль ВЛ_Провод").Select(Function(e) CType(e.Coordinates, Double())).OrderBy(Function(c) c(0)).ToList()
    End Function

    ' "Перестроить анкерный пролёт" in the profile editor draws the wire of each span of the
    ' anchor section. Poles А1, П1, А1 at 0, 60 and 130 m; at 25 m/s (γ = 11,195/54,6 N/(m·mm²)) it is
    ' strung at 128,21 MPa in the longest span, f = 0,980 m at 70 m and 0,980·(60/70)² = 0,72 m
    ' at 60 m: the curves sag so far at mid-span.
    <Fact>
    Public Sub RebuildDrawsWireInEachSpan()
        Dim work As String = Nothing
        Dim m = Линия({New Object() {0.0, "А1", "N-1"}, New Object() {60.0, "П1", "N-2"}, New Object() {130.0, "А1", "N-3"}}, work)
        Try
            Перестроить(m, 0)
            Dim wires = Провода(m)
            Assert.Equal(2, wires.Count)
            Assert.Equal({0.0, 9.0, 60.0, 9.0}, {wires(0)(0), wires(0)(1), wires(0)(wires(0).Length - 3), wires(0)(wires(0).Length - 2)})
            Assert.Equal({30.0, 8.28}, {wires(0)(90), Math.Round(wires(0)(91), 2)})
            Assert.Equal({95.0, 8.02}, {wires(1)(105), Math.Round(wires(1)(106), 2)})
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub

    ' A wire is strung in each anchor section at its own longest span, and "Проверка провода"
    ' and the rebuilt profile give each span the same sag. Sections А1 П1 УА1 (45, 55 m) and УА1 П1
    ' А1 (60, 80 m) at 25 m/s: f = 0,20503·55²/(8·128,21) = 0,605 m and 0,20503·80²/(8·128,21) =
    ' 1,280 m, so 0,41 m at 45 m and 0,72 m at 60 m.
    <Fact>
    Public Sub CheckAndRebuildGiveEachSpanItsSectionSag()
        Dim work As String = Nothing
        Dim m = Линия({New Object() {0.0, "А1", "N-1"}, New Object() {45.0, "П1", "N-2"}, New Object() {100.0, "УА1", "N-3"}, New Object() {160.0, "П1", "N-4"}, New Object() {240.0, "А1", "N-5"}}, work)
        Try
            m.ToolStripButton7.PerformClick()
            Dim checked = Enumerable.Range(0, m.DataGridView5R.RowCount).Select(Function(r) CStr(m.DataGridView5R.Item(1, r).Value)).ToArray()
            Assert.Equal({"L = 45,0 м, f = 0,41 м", "L = 55,0 м, f = 0,61 м", "L = 60,0 м, f = 0,72 м", "L = 80,0 м, f = 1,28 м"}, checked)
            Перестроить(m, 1, 3)
            ' The lowest point of each curve, drawn a vertex a metre, is the sag the check gives.
            Dim drawn = Провода(m).Select(Function(w) 9 - Enumerable.Range(0, w.Length \ 3).Min(Function(k) w(3 * k + 1))).ToArray()
            Assert.Equal(4, drawn.Length)
            For i As Integer = 0 To 3
                Assert.InRange(drawn(i), CDbl(checked(i).Split(" "c)(6)) - 0.01, CDbl(checked(i).Split(" "c)(6)) + 0.01)
            Next
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub

    ' An intermediate anchor pole (УА1 at 130 m) moved 10 m to the right with "Вправо" and
    ' its sections rebuilt again: the wire of its right span is drawn from 140 m and the one drawn
    ' from 130 m before goes (it stayed beside the new one).
    <Fact>
    Public Sub RebuildAfterMovingAnchorPoleDropsItsOldWire()
        Dim work As String = Nothing
        Dim m = Линия({New Object() {0.0, "А1", "N-1"}, New Object() {80.0, "П1", "N-2"}, New Object() {130.0, "УА1", "N-3"}, New Object() {170.0, "П1", "N-4"}, New Object() {220.0, "А1", "N-5"}}, work)
        Try
            Перестроить(m, 2)
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox1.SelectedIndex = 2
                pr.ToolStripComboBox2.Text = "10"
                pr.Button2.PerformClick()
            End Using
            Перестроить(m, 2)
            Assert.Equal({0.0, 80.0, 140.0, 170.0}, Провода(m).Select(Function(w) w(0)).ToArray())
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub

    ' A pole at 109,7 m from the first pole (ПК0+00) moved 10 m to the left with "Влево" is
    ' at 99,7 m: its picket is ПК1+00 (it was ПК0+100).
    <Fact>
    Public Sub PoleMovedBelowFullHundredTakesNextPicket()
        Dim work As String = Nothing
        Dim m = Линия({New Object() {0.0, "А1", "N-1"}, New Object() {109.7, "П1", "N-2"}, New Object() {200.0, "А1", "N-3"}}, work)
        Try
            m.DataGridView2P.Item(1, 1).Value = "ПК0+00"
            m.ToolStripButton4.PerformClick()
            Using pr = Application.OpenForms.OfType(Of TELREVAN.Механика_редактор_профиля)().Single()
                pr.ToolStripComboBox1.SelectedIndex = 1
                pr.ToolStripComboBox2.Text = "10"
                pr.Button5.PerformClick()
            End Using
            Assert.Equal("ПК1+00", CStr(m.DataGridView2P.Item(3, 1).Value))
        Finally
            m.Dispose()
            IO.File.Delete(work)
        End Try
    End Sub
End Class
