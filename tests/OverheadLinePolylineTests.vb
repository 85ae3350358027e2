' "ВЛ по полилинии" on a line that draws the 2023 pole (BLOCK2023 1, as a saved line's record
' sets it) puts a 2023 pole on each vertex of the polyline picked, numbered on from the window's
' number, as it puts the older pole on an older line.
Public Class OverheadLinePolylineTests

    <Fact>
    Public Sub PolylineLineDraws2023Poles()
        Dim baza As String = Path.GetDirectoryName(GetType(OverheadLinePolylineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim polyline = doc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 100, 0, 200, 60, 300, 60})
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 1
            main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL7" : main.ПрефОоры.Text = "P-" : main.НомОпоры.Text = "1"
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            otvet.Start()
            MainWindowTests.WithPicks({CStr(polyline.Handle)}, Sub() main.ToolStripButton15.PerformClick())
            otvet.Stop()
            Dim opory = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_ЛЭП_ПРО_Опора2023").
                Select(Function(p) CStr(p.GetAttributes()(6).TextString) & " " & CDbl(p.InsertionPoint(0)) & "," & CDbl(p.InsertionPoint(1))).OrderBy(Function(t) t, StringComparer.Ordinal).ToList()
            Assert.Equal({"P-1 0,0", "P-2 100,0", "P-3 200,60", "P-4 300,60"}, opory)
            main.Hide()
        End Using
    End Sub

    ' An older 2D polyline in a drawing at 1:500 takes its anchor length (250 m, 125 drawing units) at
    ' that scale, as a lightweight polyline does: its 350 units get two anchors, every 116.7 units.
    <Fact>
    Public Sub Polyline2DAnchorsTakeTheDrawingScale()
        Dim baza As String = Path.GetDirectoryName(GetType(OverheadLinePolylineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            doc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", "1:500")
            Dim polyline = doc.ModelSpace.AddPolyline(New Double() {0, 0, 0, 100, 0, 0, 200, 0, 0, 350, 0, 0})
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL8" : main.ПрефОоры.Text = "P-" : main.НомОпоры.Text = "1"
            Dim prolety = CType(main.DLINAPROLET.Clone(), Double())
            For i = 0 To 11 : main.DLINAPROLET(i) = 40 : Next
            main.DLINAPROLET(12) = 250
            Dim otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                           okno.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            otvet.Start()
            MainWindowTests.WithPicks({CStr(polyline.Handle)}, Sub() main.ToolStripButton15.PerformClick())
            otvet.Stop()
            prolety.CopyTo(main.DLINAPROLET, 0)
            Dim opory = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед").
                Select(Function(p) Math.Round(CDbl(p.InsertionPoint(0)), 1)).OrderBy(Function(x) x).ToArray()
            Assert.Equal({0, 100, 116.7, 200, 233.3, 350}, opory)
            main.Hide()
        End Using
    End Sub

    ' A pole row with no turn limit can't grade the turn at the middle vertex, so nothing is drawn
    ' rather than poles of the wrong kind.
    <Fact>
    Public Sub UngradableTurnDrawsNothing()
        Dim baza As String = Path.GetDirectoryName(GetType(OverheadLinePolylineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim polyline = doc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 100, 0, 200, 60})
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL9" : main.ПрефОоры.Text = "P-" : main.НомОпоры.Text = "1"
            Dim predel = main.MassivOpor(0, 5)
            main.MassivOpor(0, 5) = ""
            MainWindowTests.WithPicks({CStr(polyline.Handle)}, Sub() ProfilesTests.Answering(Sub() main.ToolStripButton15.PerformClick()))
            main.MassivOpor(0, 5) = predel
            Assert.Empty(CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "VL9"))
            main.Hide()
        End Using
    End Sub

    ' A project with no ОУП pole takes the ОП pole's turn limit for that row, so its line is drawn
    ' along the polyline with every pole.
    <Fact>
    Public Sub ProjectWithoutTurnPoleDrawsEveryPole()
        Dim baza As String = Path.GetDirectoryName(GetType(OverheadLinePolylineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim polyline = doc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 100, 0, 200, 60})
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Dim poles = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
            Dim turnPoles = Enumerable.Range(0, poles.RowCount).Where(Function(r) CStr(poles.Item(14, r).Value) = "ОУП").ToList()
            turnPoles.ForEach(Sub(r) poles.Item(14, r).Value = "")
            main.BLOCK2023 = 0
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = ""
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL8" : main.ПрефОоры.Text = "P-" : main.НомОпоры.Text = "1"
            MainWindowTests.WithPicks({CStr(polyline.Handle)}, Sub() ProfilesTests.Answering(Sub() main.ToolStripButton15.PerformClick()))
            Assert.Equal(3, CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Count(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "VL8"))
            turnPoles.ForEach(Sub(r) poles.Item(14, r).Value = "ОУП")
            main.Hide()
        End Using
    End Sub
End Class
