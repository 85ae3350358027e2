' The main window's jobs, through the program's own code: the start loads the catalogue and the
' window lists its projects; a line is drawn pole by pole on points picked in the CAD
' stand-in, whose picks come from the file that TELREVAN_CAD_PICKS names; the statements read
' the drawn poles of a line.
Public Class MainWindowTests
    Private Const PoleBlock As String = "Блок_ЛЭП_ПРО_Опора2023"

    Private Shared Function Control(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ' A drawing of the stand-in that defines the pole block, opened in the CAD the program finds.
    Friend Shared Function OpenDrawing() As Object
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & PoleBlock & vbLf)
        For i As Integer = 0 To 9
            block.Append(vbTab & "ATTDEF" & vbTab & "A" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 69
            block.Append(vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_vl_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Return doc
    End Function

    Private Shared Function Poles(doc As Object) As List(Of Object)
        Return CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = PoleBlock).ToList()
    End Function

    Friend Shared Sub WithPicks(lines As String(), action As Action)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
        End Try
    End Sub

    ' After the start has loaded the catalogue, the main window lists the catalogue's project
    ' that has poles, the scale list is ready, and the wire chosen for a line loads its poles.
    <Fact>
    Public Sub MainWindowListsCatalogueProjects()
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(MainWindowTests).Assembly.Location), "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Assert.True(main.Visible)
            Assert.Contains("ВЛИ 0,4кВ СИП", Control(Of ComboBox)(main, "ComboBox1").Items.Cast(Of Object)().Select(Function(o) CStr(o)))
            Assert.Equal(6, Control(Of ComboBox)(main, "ComboBox14").Items.Count)
            ' The line's wire is chosen from the catalogue's wires; the project's poles for it load.
            Control(Of ComboBox)(main, "ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            Dim provoda = Control(Of DataGridView)(main, "DataGridView2")
            Assert.Contains("СИП-2 3х35+1х54,6", CType(provoda(0, 0), DataGridViewComboBoxCell).Items.Cast(Of Object)().Select(Function(o) CStr(o)))
            provoda(0, 0).Value = "СИП-2 3х35+1х54,6"
            Assert.Equal({"П1", "УП1", "УА1", "А1"}, Control(Of ComboBox)(main, "МаркаОпоры").Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
            Assert.Equal({"П1", "0"}, {main.MassivOpor(0, 0), main.MassivOpor(0, 5)})
            main.Hide()
        End Using
    End Sub

    ' Three picked points give a pole at each, numbered from 1, of the type its turn asks for;
    ' cancelling ends the line.
    <Fact>
    Public Sub DrawingLinePutsNumberedPoleOnEachPickedPoint()
        Dim doc As Object = OpenDrawing()
        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            main.Activdoc = doc
            main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
            main.UGOL = 1000
            ' The project's poles, straight, corner, anchor corner and end, with their largest turn.
            Dim kniga = {"П10", "5", "УП10", "30", "УА10", "90", "А10", ""}
            For i As Integer = 0 To 3
                main.MassivOpor(i, 0) = kniga(2 * i) : main.MassivOpor(i, 5) = kniga(2 * i + 1) : main.MassivOpor(i, 6) = "С-" & kniga(2 * i)
            Next
            Dim start() As Double = {0, 0, 0}
            WithPicks({"100,0", "200,50", ""}, Sub() main.RISOVANIE2023(doc, start, main.UGOL, "", main.starBlock))
            Dim placed = Poles(doc)
            Assert.Equal(3, placed.Count)
            Assert.Equal({0.0, 100.0, 200.0}, placed.Select(Function(p) CDbl(p.InsertionPoint(0))).OrderBy(Function(x) x).ToArray())
            Assert.Equal({200.0, 50.0}, {start(0), start(1)})
            ' Attribute 6 holds the number, 5 the pole type: the turn of 27° at the middle pole asks
            ' for the corner pole, both ends for the end pole.
            Dim poOsi = placed.OrderBy(Function(p) CDbl(p.InsertionPoint(0))).Select(Function(p) p.GetAttributes).ToList()
            Assert.Equal({"1", "2", "3"}, poOsi.Select(Function(a) CStr(a(6).TextString)).ToArray())
            Assert.Equal({"А10", "УП10", "А10"}, poOsi.Select(Function(a) CStr(a(5).TextString)).ToArray())
            ' Each pole's stored data, which the line check reads back, keeps its own number and its
            ' type's specification: the end pole, copied from the first of its type, leaves the first
            ' pole's data as it was.
            Dim hranimye As New List(Of String)
            For Each opora As Object In placed.OrderBy(Function(p) CDbl(p.InsertionPoint(0)))
                main.InfoBLOCK2023(opora, 199)
                hranimye.Add(main.masBLOCK2023(199, 1) & " " & main.masBLOCK2023(199, 7))
            Next
            Assert.Equal({"1 С-А10", "2 С-УП10", "3 С-А10"}, hranimye.ToArray())
        End Using
    End Sub

    ' The pole a turn asks for: up to row 0's largest turn the straight pole, up to row 1's the
    ' corner pole, beyond it (or with no corner pole, "-1") the anchor corner pole; turns are
    ' measured the short way round.
    <Fact>
    Public Sub TurnAngleChoosesPoleRow()
        Using main As New TELREVAN.Form1()
            main.MassivOpor(0, 5) = "5" : main.MassivOpor(1, 5) = "30"
            Dim gradus = Function(g As Double) g * Math.PI / 180
            Assert.Equal(0, main.KLASSOPORI(gradus(10), gradus(14)))
            Assert.Equal(1, main.KLASSOPORI(gradus(350), gradus(15)))
            Assert.Equal(2, main.KLASSOPORI(0, gradus(-40)))
            main.MassivOpor(1, 5) = "-1"
            Assert.Equal(2, main.KLASSOPORI(0, gradus(20)))
        End Using
    End Sub

    ' The statements read a line's poles through MASSIVPAM: a pole the program draws
    ' (Блок_ЛЭП_ПРО_Опора2023, number in attribute 6, type in 5) is found by its layer alone and
    ' gives its row, the branch kind kept as text and the line kind its record's.
    <Fact>
    Public Sub StatementsReadDrawnPolesOfLine()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_ved_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "A1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=" & PoleBlock & vbLf &
            String.Concat({"", "", "", "", "", "А1", "N-7"}.Select(Function(t, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & t & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 24).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)))
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        IO.File.Delete(dwg)
        Using main As New TELREVAN.Form1()
            main.Activdoc = doc
            For i As Integer = 0 To 50
                main.masBLOCK2023(1, i) = If(i = 6, "Магистральная линия", "")
            Next
            main.SOHRAN2023(doc.HandleToObject("A1"), 1)
            main.MASSIVPAM("VL1")
            Dim poles = Control(Of DataGridView)(main, "DataGridView10")
            Assert.Equal(1, poles.RowCount)
            Assert.Equal({"N-", "7", "А1", "0", "Магистральная линия"}, {poles(2, 0).Value, poles(3, 0).Value, poles(10, 0).Value, poles(6, 0).Value, poles(7, 0).Value})
        End Using
    End Sub

    ' The statements read an older pole (Блок_Опора_Нилед) through MASSIVVIBPAM: a label styled in
    ' the CAD, a font code right before its width code, still gives the pole's number. The read
    ' runs on its own thread, so a read that never ends fails the test.
    <Fact>
    Public Sub StatementsReadStyledLabelOfOlderPole()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_ved_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "A1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbLf &
            String.Concat({"", "{\L{\fArial;\W0.8;ОП12}}\P40"}.Select(Function(t, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & t & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 24).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)))
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        IO.File.Delete(dwg)
        Dim nomer As String = Nothing
        Dim potok As New Threading.Thread(Sub()
                                              Using main As New TELREVAN.Form1()
                                                  main.Activdoc = doc
                                                  main.MASSIVVIBPAM("VL1", New List(Of Object) From {doc.HandleToObject("A1")})
                                                  nomer = CStr(Control(Of DataGridView)(main, "DataGridView10")(3, 0).Value)
                                              End Using
                                          End Sub) With {.IsBackground = True}
        potok.SetApartmentState(Threading.ApartmentState.STA)
        potok.Start()
        Assert.True(potok.Join(20000))
        Assert.Equal("12", nomer)
    End Sub

    ' The drawing scale is taken from the drawing when it holds one, else the window's is stored.
    <Fact>
    Public Sub ScaleComesFromDrawingOrIsStoredInIt()
        Dim doc As Object = OpenDrawing()
        Using main As New TELREVAN.Form1()
            Control(Of ComboBox)(main, "ComboBox14").SelectedIndex = 3
            main.FunMASHTAB(doc)
            Dim stored As String = ""
            doc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", stored)
            Assert.Equal("1:1000", stored)
            Assert.Equal(1.0, main.MASHTAB)
            doc.SummaryInfo.SetCustomByKey("Масштаб_ЛЭП_ПРО", "1:500")
            main.FunMASHTAB(doc)
            Assert.Equal(0.5, main.MASHTAB)
        End Using
    End Sub

    ' In label mode 4 a span's length rounds up once its fraction reaches a tenth, so 12.1 m
    ' reads 13.
    <Fact>
    Public Sub SpanLabelModeFourRoundsUpFromATenth()
        Dim doc As Object = OpenDrawing()
        Dim block As Object = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, PoleBlock, 1, 1, 1, 0)
        Dim attributes As Object = block.GetAttributes
        Dim props As Object = block.GetDynamicBlockProperties
        props(0).Value = 12.1
        Dim mode As Integer = TELREVAN.My.MySettings.Default.Выноскадлины
        TELREVAN.My.MySettings.Default.Выноскадлины = 4
        Try
            Using main As New TELREVAN.Form1()
                main.FunLvinoska(attributes, props, block, 0, "")
            End Using
        Finally
            TELREVAN.My.MySettings.Default.Выноскадлины = mode
        End Try
        Assert.Equal("L= 13 м", attributes(5).TextString)
    End Sub

    ' A pole's list "2х(A);;B" with a doubled separator expands to every wire it names.
    <Fact>
    Public Sub WireListWithEmptyEntryKeepsLaterWires()
        Dim wires As String = ""
        Using main As New TELREVAN.Form1()
            main.OBRVINnov("2х(A);;B", "нет такого типа", wires)
        End Using
        Assert.Equal("A; B", wires)
    End Sub
End Class
