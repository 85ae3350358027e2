' The closed-crossing (drilling) profile and the ground profile, run through the program's
' own forms on the CAD stand-in (stubs/CAD) and its default instances.
Public Class ProfilesTests
    Private Const Rod As String = "Скважина ГНБ"

    ' A drawing of the stand-in, opened in the CAD that the program finds running.
    Friend Shared Function OpenDrawing(lines As String) As Object
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_gnb_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & lines)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Return doc
    End Function

    ' Block "Скважина ГНБ" as the program reads it: attributes i=, L=, L= and 24 dynamic properties.
    Private Shared Function RodBlock() As String
        Dim s As String = "BLOCK" & vbTab & Rod & vbLf & vbTab & "ATTDEF" & vbTab & "УКЛОН" & vbTab & "i=0" & vbLf &
            vbTab & "ATTDEF" & vbTab & "ДЛИНА" & vbTab & "L=3" & vbLf & vbTab & "ATTDEF" & vbTab & "ДЛИНА2" & vbTab & "L=3" & vbLf
        For i = 0 To 23
            s &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf
        Next
        Return s
    End Function

    ' A laid rod: its start, length (2), angle (3), label height (5) and state (20).
    Private Shared Function RodEntity(handle As String, x As Integer, y As Integer, length As Integer, state As String) As String
        Dim s As String = "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab &
            "Name=" & Rod & vbTab & "InsertionPoint=" & x & "," & y & ",0" & vbLf & vbTab & "ATTRIB" & vbTab & "УКЛОН" & vbTab & "i=0" & vbLf
        Dim values As New Dictionary(Of Integer, String) From {{0, CStr(length)}, {2, CStr(length)}, {3, "0"}, {5, CStr(y + 6)}, {20, state}}
        For i = 0 To 23
            s &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(values.ContainsKey(i), values(i), "0") & vbLf
        Next
        Return s
    End Function

    Private Shared Function Text(handle As String, x As Integer, y As Integer, mark As String) As String
        Return "ENTITY" & vbTab & handle & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=Горизонтали" & vbTab &
            "InsertionPoint=" & x & "," & y & ",0" & vbTab & "TextString=" & mark & vbLf
    End Function

    ' Picks a run answers, from a file of its own.
    Friend Shared Sub Picks(ParamArray answers() As String)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, answers)
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
    End Sub

    ' Runs the click while every message box it opens is answered Yes (OK).
    Friend Shared Sub Answering(click As Action)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           box.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            timer.Start()
            click()
        End Using
    End Sub

    Private Shared Function Ground(mark1 As String, mark2 As String, mark3 As String) As Object
        Dim doc As Object = OpenDrawing(Text("5A", 0, 0, mark1) & Text("5B", 10, 0, mark2) & Text("5C", 0, 10, mark3) & Text("5D", 14, 14, "200"))
        TELREVAN.My.MyProject.Forms.Профиль.Activdoc = doc
        Return doc
    End Function

    ' Linking a crossing (here a polyline) and pressing Создать fills the ground table of
    ' Профиль_земля: start and end points, the crossing's length and both marks.
    <Fact>
    Public Sub LinkedCrossingFillsGroundTable()
        Dim doc As Object = OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,50,0" & vbLf)
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.Activdoc0 = doc
            f.GNBHandle = "3A"
            f.TextBox2.Text = "1" : f.TextBox3.Text = "2" : f.TextBox4.Text = "120" : f.TextBox7.Text = "118" : f.TextBox8.Text = "50"
            f.Button1.PerformClick()
        End Using
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        Assert.True(ground.Visible)
        Assert.Equal("2", ground.DataGridView3.Columns(2).HeaderText)
        Assert.Equal("Полилиния", ground.DataGridView3.Item(1, 0).Value)
        Assert.Equal("50", ground.DataGridView3.Item(1, 1).Value)
        Assert.Equal("120", ground.DataGridView3.Item(1, 2).Value)
        Assert.Equal("118", ground.DataGridView3.Item(2, 2).Value)
        ground.Close()
        doc.Close(False)
    End Sub

    ' A rod laid toward a steep point keeps within the allowed change of slope: from a level
    ' rod with a 5-point limit the new rod rises at 5 %, starts at the old rod's end and is counted.
    <Fact>
    Public Sub RodSlopeChangeIsLimited()
        Dim doc As Object = OpenDrawing(RodBlock() & RodEntity("2A", 0, 20, 3, "2) Угол 0 градусов"))
        doc.SummaryInfo.Subject = "Профиль закрытого перехода"
        Dim profile = TELREVAN.My.MyProject.Forms.Профиль
        profile.Activdoc10 = doc
        profile.TextBox100.Text = "3"
        profile.TextBox102.Text = "5"
        profile.KolSCVA = 0
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Picks("2A", "6,21", "")
        Using f As New TELREVAN.Кабель_ГНБ()
            f.Show()
            Answering(Sub() f.Button2.PerformClick())
        End Using
        Dim rods = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = Rod).ToList()
        Assert.Equal(2, rods.Count)
        Assert.Equal({3.0, 20.0}, CType(rods(1).InsertionPoint, Double()).Take(2).ToArray())
        Assert.Equal("i=5", rods(1).GetAttributes()(0).TextString)
        Assert.Equal(1, profile.KolSCVA)
        doc.Close(False)
    End Sub

    ' A pick of something that is not a rod asks for the rod again, and the new rod starts at the
    ' end of the rod then picked.
    <Fact>
    Public Sub RodPickRepeatsAfterOtherEntity()
        Dim doc As Object = OpenDrawing(RodBlock() & RodEntity("2A", 0, 20, 3, "2) Угол 0 градусов") & Text("5A", 0, 0, "100"))
        doc.SummaryInfo.Subject = "Профиль закрытого перехода"
        Dim profile = TELREVAN.My.MyProject.Forms.Профиль
        profile.Activdoc10 = doc
        profile.TextBox100.Text = "3"
        profile.TextBox102.Text = "5"
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Picks("5A", "2A", "6,21", "")
        Using f As New TELREVAN.Кабель_ГНБ()
            f.Show()
            Answering(Sub() f.Button2.PerformClick())
        End Using
        Dim rods = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = Rod).ToList()
        Assert.Equal(2, rods.Count)
        Assert.Equal({3.0, 20.0}, CType(rods(1).InsertionPoint, Double()).Take(2).ToArray())
        doc.Close(False)
    End Sub

    ' Leftward from a level rod, a steep click downward past the allowed change gives a rod that
    ' falls to the left at the limit, as the rightward rule does, not one that rises.
    <Fact>
    Public Sub LeftwardRodFallsTowardLowerClick()
        Dim doc As Object = OpenDrawing(RodBlock() & RodEntity("2A", 10, 20, 3, "2) Угол 0 градусов").Replace(vbTab & "P3" & vbTab & "0" & vbLf, vbTab & "P3" & vbTab & "3.141592653589793" & vbLf))
        doc.SummaryInfo.Subject = "Профиль закрытого перехода"
        Dim profile = TELREVAN.My.MyProject.Forms.Профиль
        profile.Activdoc10 = doc
        profile.TextBox100.Text = "3"
        profile.TextBox102.Text = "5"
        profile.CheckBox10.Checked = False
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Picks("2A", "4,10", "")
        Using f As New TELREVAN.Кабель_ГНБ()
            f.Show()
            Answering(Sub() f.Button2.PerformClick())
        End Using
        Dim rods = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = Rod).ToList()
        Assert.Equal(2, rods.Count)
        Assert.Equal("i=5", rods(1).GetAttributes()(0).TextString)
        Assert.True(Math.Sin(CDbl(rods(1).GetDynamicBlockProperties()(3).Value)) < 0)
        doc.Close(False)
    End Sub

    ' Correcting the profile open in the CAD joins each rod to the next: a rod that stops short of
    ' the next one is stretched to its start.
    <Fact>
    Public Sub CorrectionJoinsRods()
        Dim doc As Object = OpenDrawing(RodBlock() & RodEntity("2A", 10, 20, 5, "1) Угол") & RodEntity("2B", 16, 20, 4, "1) Угол"))
        doc.SummaryInfo.Subject = "Профиль закрытого перехода"
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.CheckBox1.Checked = True
            f.TextBox1.Text = "300"
            Answering(Sub() f.Button9.PerformClick())
        End Using
        Dim first = doc.HandleToObject("2A").GetDynamicBlockProperties()
        Assert.Equal(6.0, CDbl(first(2).Value))
        Assert.Equal(0.0, CDbl(first(3).Value))
        doc.Close(False)
    End Sub

    ' The ground mark at a point in three-point mode: the plane through the nearest triangle of
    ' marks around it (100 + 0,2x + 0,4y at (2; 2)), not the wider triangle with the far mark.
    <Fact>
    Public Sub GroundMarkFromTriangleOfMarks()
        Dim doc As Object = Ground("100", "102", "104")
        Using f As New TELREVAN.Профиль_земля()
            f.TriTochki = "1"
            f.DataGridView3.RowCount = 4
            f.OTMETKA(1, doc, New String() {"Горизонтали"}, New Double() {2, 2, 0})
            Assert.Equal(Format(101.2, "0.00"), f.DataGridView3.Item(1, 2).Value)
        End Using
        doc.Close(False)
    End Sub

    ' In nearest-mark mode the mark is the label nearest the point, written to row 3 when the
    ' second row is chosen.
    <Fact>
    Public Sub GroundMarkFromNearestLabel()
        Dim doc As Object = Ground("100", "102", "104")
        Using f As New TELREVAN.Профиль_земля()
            f.YAcheyka = "1"
            f.DataGridView3.RowCount = 4
            f.OTMETKA(1, doc, New String() {"Горизонтали"}, New Double() {9, 1, 0})
            Assert.Equal("102", f.DataGridView3.Item(1, 3).Value)
        End Using
        doc.Close(False)
    End Sub

    ' The route profile's correction: a new vertical scale moves the profile's lines and is
    ' stored; a drawing without a route profile's values marks the window as not a profile.
    <Fact>
    Public Sub RouteProfileCorrectionRescalesAndRefusesOtherDrawings()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = OpenDrawing("SUMMARY" & vbTab & "Масштаб вертикальный" & vbTab & "50" & vbLf & "SUMMARY" & vbTab & "Масштаб горизонтальный" & vbTab & "500" & vbLf &
            "SUMMARY" & vbTab & "Шифр проекта" & vbTab & "P-1" & vbLf & "SUMMARY" & vbTab & "Высота подсыпки" & vbTab & "0.1" & vbLf &
            "ENTITY" & vbTab & "2A" & vbTab & "AcDbLine" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=11,20,0,21,30,0" & vbLf)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.Профиль_корректировка()
            f.Show()
            Assert.Equal("1:50", f.ComboBox1.Text)
            f.ComboBox1.Text = "1:100"
            Answering(Sub() f.Button9.PerformClick())
        End Using
        Dim st As String = ""
        doc.SummaryInfo.GetCustomByKey("Масштаб вертикальный", st)
        Assert.Equal("100", st)
        Dim line As Object = doc.HandleToObject("2A")
        Assert.Equal({11.0, 10.0}, {CDbl(line.StartPoint(0)), CDbl(line.StartPoint(1))})
        Assert.Equal(15.0, CDbl(line.EndPoint(1)))
        doc.Close(False)

        Dim other As Object = OpenDrawing("")
        app.ActiveDocument = other
        Using f As New TELREVAN.Профиль_корректировка()
            f.Show()
            Assert.Equal("НЕ шаблон профиля трассы!!!", f.Text)
        End Using
        other.Close(False)
    End Sub
End Class
