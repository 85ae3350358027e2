Imports System.IO

' The route and pole editor, the express panel, lighting and the start window, through
' the program's own forms.
Public Class PoleEditorPanelTests
    ' Line VL7 of five 2023 poles on the points given, each pole's end grip (properties 61, 62) on
    ' the next pole and its record naming its neighbours (fields 21, 22), as a drawn line holds them.
    Private Shared Function Линия(doc As Object, points As Double()()) As Object()
        Dim poles = points.Select(Function(p) doc.ModelSpace.InsertBlock(New Double() {p(0), p(1), 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)).ToArray
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        For n = 0 To poles.Length - 1
            poles(n).Layer = "VL7"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "S-"
            k.masBLOCK2023(1, 1) = CStr(n + 11)
            k.masBLOCK2023(1, 2) = If(n = 0 Or n = poles.Length - 1, "А1", "П1")
            k.masBLOCK2023(1, 5) = "СИП-2 3х35+1х54,6; СИП-2 3х35+1х54,6"
            k.masBLOCK2023(1, 32) = "Основная трасса"
            If n > 0 Then k.masBLOCK2023(1, 21) = poles(n - 1).Handle
            If n < poles.Length - 1 Then
                k.masBLOCK2023(1, 22) = poles(n + 1).Handle
                TELREVAN.My.MyProject.Forms.Form1.KONEC(points(n + 1), points(n), poles(n).GetDynamicBlockProperties)
            End If
            k.SOHRAN2023(poles(n), 1)
        Next
        Return poles
    End Function

    Private Shared Function Чертёж() As Object
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(PoleEditorPanelTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(template)
        app.ActiveDocument = doc
        doc.Layers.Add("VL7")
        Return doc
    End Function

    Private Shared ReadOnly VL7 As Double()() = {New Double() {5, 5}, New Double() {85, 5}, New Double() {165, 5}, New Double() {225, 85}, New Double() {305, 85}}

    ' The protected zone from the express panel: a line whose poles hold their wire twice
    ' (two conductors of one kind, as the main window records them) lists that wire once.
    <Fact>
    Public Sub ProtectedZoneListsEachWireOnce()
        Dim doc = Чертёж()
        Линия(doc, VL7)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = "VL7"
        Dim wires As String() = Nothing
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        If zone.Visible Then
                                            wires = zone.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray
                                            zone.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Assert.Equal({"СИП-2 3х35+1х54,6"}, wires)
    End Sub

    ' "Расставить равномерно" from S-12 to S-14 on the line 5,5 / 85,5 / 165,5 / 225,85 /
    ' 305,85: the turn pole S-13 goes halfway, and both spans, as the CAD derives them from the end
    ' grips, are the table's 80,62.
    <Fact>
    Public Sub EvenSpansGiveEachPoleTheTableSpan()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim poles = Линия(doc:=Чертёж(), points:=VL7)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.Редактор_опоры(), user As New Ответчик(DialogResult.Yes)
            f.BlockPAM = poles(2)
            f.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023"
            f.ToolStripButton5.PerformClick()
            f.ToolStripComboBox6.SelectedIndex = 1
            f.ToolStripComboBox7.SelectedIndex = 3
            f.ToolStripButton6.PerformClick()
            Assert.Equal({155.0, 45.0}, {CDbl(poles(2).InsertionPoint(0)), CDbl(poles(2).InsertionPoint(1))})
            Assert.Equal({"80,62", "80,62"}, {f.DataGridView3(3, 0).Value, f.DataGridView3(5, 0).Value})
            Assert.Equal({"80,62", "80,62"}, {Format(CDbl(poles(1).GetDynamicBlockProperties(0).Value), "0.00"), Format(CDbl(poles(2).GetDynamicBlockProperties(0).Value), "0.00")})
        End Using
    End Sub

    ' "Расставить равномерно" from S-11 to S-14 on a straight line 0 / 80 / 130 / 300 / 400: S-12
    ' goes 20 forward, and its chainage mark ПК0+80 becomes ПК1+00.
    <Fact>
    Public Sub EvenSpansMoveChainageMarkForward()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim doc = Чертёж()
        Dim poles = Линия(doc, {New Double() {0, 0}, New Double() {80, 0}, New Double() {130, 0}, New Double() {300, 0}, New Double() {400, 0}})
        Dim mark = doc.ModelSpace.InsertBlock(New Double() {80, 0, 0}, "Пикетаж", 1, 1, 1, 0)
        mark.GetAttributes()(0).TextString = "ПК0+80"
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        TELREVAN.My.MyProject.Forms.Form1.MASHTAB = 1
        Using f As New TELREVAN.Редактор_опоры(), user As New Ответчик(DialogResult.Yes)
            f.BlockPAM = poles(2)
            f.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023"
            f.ToolStripButton5.PerformClick()
            f.ToolStripComboBox6.SelectedIndex = 0
            f.ToolStripComboBox7.SelectedIndex = 3
            f.ToolStripButton6.PerformClick()
        End Using
        Assert.Equal({100.0, 0.0}, {CDbl(mark.InsertionPoint(0)), CDbl(mark.InsertionPoint(1))})
        Assert.Equal("ПК1+00", mark.GetAttributes()(0).TextString)
    End Sub

    ' Laying the lighting points out again on the polyline replaces the earlier points: the
    ' drawing holds only the new layout's point blocks.
    <Fact>
    Public Sub LayingPointsOutAgainReplacesOldPoints()
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim doc As Object = ProfilesTests.OpenDrawing("BLOCK" & vbTab & "Промежуточная точка" & vbLf & vbTab & "ATTDEF" & vbTab & "НОМЕР" & vbTab & "0" & vbLf &
            "ENTITY" & vbTab & "C1" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,90,0" & vbLf)
        TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        For Each pick In {"C1 1,0", "C1 88,1"}
            ProfilesTests.Picks(pick)
            ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        Next
        Dim points = CType(doc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference").ToList
        Assert.Equal(4, points.Count)
        Assert.Equal(osv.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Tag)).OrderBy(Function(h) h), points.Select(Function(e) CStr(e.Handle)).OrderBy(Function(h) h))
    End Sub

    ' The start window goes out of sight once the main window is up; after a failed catalogue
    ' open it stays and says the load failed.
    <Fact>
    Public Sub StartWindowGoesOnceMainWindowIsUp()
        Dim folder = Path.GetDirectoryName(GetType(PoleEditorPanelTests).Assembly.Location)
        For Each base In {Path.Combine(folder, "База"), Path.Combine(folder, "Нет базы")}
            TELREVAN.My.MySettings.Default.ПутьБД = base
            Using start As New TELREVAN.Первоначальная()
                start.Show()
                Application.DoEvents()
                Assert.True(TELREVAN.My.MyProject.Forms.Form1.Visible)
                Dim found = Directory.Exists(base)
                Assert.Equal(Not found, start.Visible)
                Assert.Equal(found, start.Label1.Text.Contains("Каталог загружен, записей: 1"))
                Assert.Equal(Not found, start.Label1.Text.Contains("Каталог не загружен"))
            End Using
        Next
    End Sub

    ' The express panel lists the drawing's lines when it opens, without the main window's
    ' "Трасса" tab.
    <Fact>
    Public Sub ExpressPanelListsDrawingLinesWhenItOpens()
        Линия(Чертёж(), VL7)
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.ComboBox6.Items.Clear()
        Using panel As New TELREVAN.Экспресс_панель()
            panel.Show()
            Dim until = Now.AddSeconds(10)
            While main.ComboBox6.Items.Count = 0 AndAlso Now < until
                Application.DoEvents()
            End While
            panel.ToolStripDropDownButton3.ShowDropDown()
            Assert.Equal({"VL7"}, panel.ToolStripDropDownButton3.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        End Using
    End Sub

    ' The shipped catalogue gives each pole an equipment entry: a pole's lighting cell in the
    ' route editor offers it in the picker, and the one chosen goes to the pole's specification.
    <Fact>
    Public Sub ShippedCatalogueOffersEquipmentForPole()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(PoleEditorPanelTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        Dim r = editor.DataGridView1.Rows.Add()
        editor.DataGridView1.Item(1, r).Value = True
        editor.DataGridView1.Item(8, r).Value = "ВЛИ 0,4кВ СИП"
        editor.DataGridView1.Item(9, r).Value = "СИП-2 3х35"
        editor.DataGridView1.Item(10, r).Value = "УП1"
        editor.DataGridView1.Item(21, r).Value = "0"
        editor.ToolStripComboBox1.Items.Clear()
        editor.ToolStripComboBox1.Items.AddRange({"Все", "1"})
        editor.ToolStripComboBox1.SelectedIndex = 1
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor.DataGridView1, {New DataGridViewCellEventArgs(33, r)})
        Dim picker = TELREVAN.My.MyProject.Forms.Оборудование
        Assert.Equal({"Светильник"}, picker.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(0).Value)).ToArray)
        picker.DataGridView1.Item(1, 0).Value = True
        picker.Button1.PerformClick()
        Assert.Equal("4]Светильник;1*Светильник уличный*1*шт.", editor.DataGridView1.Item(21, r).Value)
    End Sub

    ' "ПРОЕКТ" from the express panel: it opens on the main window's drawing panel (line name,
    ' prefix, number, project, wire grid), and "Сохранить" hands an edit back to the main window.
    <Fact>
    Public Sub ProjectWindowMirrorsAndSavesMainWindowData()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.TextBox1.Text = "VL9" : main.ПрефОоры.Text = "Z-" : main.НомОпоры.Text = "7"
        main.ComboBox1.Items.Clear()
        main.ComboBox1.Items.Add("ВЛИ 0,4кВ СИП")
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2.Rows.Clear()
        Dim w As DataGridViewComboBoxCell = main.DataGridView2(0, main.DataGridView2.Rows.Add())
        w.Items.Add("СИП-2 3х35+1х54,6")
        w.Value = "СИП-2 3х35+1х54,6"
        Using f As New TELREVAN.ПРОЕКТ()
            f.Show()
            Assert.Equal({"VL9", "Z-", "7", "ВЛИ 0,4кВ СИП"}, {f.TextBox1.Text, f.ПрефОоры.Text, f.НомОпоры.Text, f.ComboBox1.Text})
            Assert.Equal("СИП-2 3х35+1х54,6", f.DataGridView2(0, 0).Value)
            f.TextBox1.Text = "VL10"
            f.ToolStripButton2.PerformClick()
        End Using
        Assert.Equal("VL10", main.TextBox1.Text)
    End Sub
End Class

' In a process of its own: the main window chooses the project from the shipped catalogue.
Public Class LightingLayoutTests
    ' Poles laid out along the lighting points: the end pole has no span, so the spans the
    ' CAD derives from the poles' end grips add up to the polyline's length.
    <Fact>
    Public Sub LightingEndPoleHasNoSpan()
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(LightingLayoutTests).Assembly.Location), "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
        End Using
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.BLOCK2023 = 1
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        main.TextBox1.Text = "VL8" : main.ПрефОоры.Text = "L-" : main.НомОпоры.Text = "1" : main.МаркаОпоры.Text = "П1"
        Dim doc = ProfilesTests.OpenDrawing(IO.File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(LightingLayoutTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")).Substring(30))
        TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Dim line = doc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 90, 0})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        ProfilesTests.Answering(Sub() osv.ToolStripButton3.PerformClick())
        Dim poles = CType(doc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023").ToList
        Assert.Equal(4, poles.Count)
        Assert.Equal(90.0, poles.Sum(Function(p) CDbl(p.GetDynamicBlockProperties()(0).Value)), 3)
    End Sub
End Class
