' "Расставить отметки ЗП" on a polyline crossing sends "_.measure (handent …)⏎_Y⏎step⏎";
' the CAD stand-in's MEASURE takes that form too, so a crossing 90 long (a bend at 40) with step 30
' gets its "Пикетаж" marks at its start, at 30 and 60 along it, and at its end.
Public Class PolylineCrossingMarksTests
    <Fact>
    Public Sub PolylineCrossingGetsMarksAtEveryStep()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim profile As String = Path.Combine(Path.GetTempPath(), "telrevan_zp_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(PolylineCrossingMarksTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), profile)
        Dim plan As Object = ProfilesTests.OpenDrawing("BLOCK" & vbTab & "Пикетаж" & vbLf & vbTab & "ATTDEF" & vbTab & "A0" & vbTab & "" & vbLf &
            "ENTITY" & vbTab & "7F" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,40,0,40,50" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = plan
        Dim cable = TELREVAN.My.MyProject.Forms.Кабель_основная
        cable.progIDstr = "AutoCAD.Application"
        ProfilesTests.Picks("7F 0,0")
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf f Is TELREVAN.Отметки_ЗП Then
                                               DirectCast(f, TELREVAN.Отметки_ЗП).TextBox1.Text = "30"
                                               DirectCast(f, TELREVAN.Отметки_ЗП).Button1.PerformClick()
                                           End If
                                           If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes
                                           Dim controls = Descendants(f)
                                           Dim open = controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                           If open Is Nothing Then Continue For
                                           controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = profile
                                           open.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            cable.ToolStripMenuItem26.PerformClick()
        End Using
        Dim marks = CType(plan.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пикетаж")
        Assert.Equal({"0;0", "30;0", "40;20", "40;50"}, marks.Select(Function(m) Format(m.InsertionPoint(0), "0.###") & ";" & Format(m.InsertionPoint(1), "0.###")).ToArray())
        plan.Close(False)
        IO.File.Delete(profile)
    End Sub

    ' Picked near its far end, the crossing is marked from that end: the MEASURE points between
    ' come in reverse, so 40,20 (30 from the far end) precedes 30,0 (60 from it).
    <Fact>
    Public Sub PolylinePickedAtItsFarEndIsMarkedFromThatEnd()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim profile As String = Path.Combine(Path.GetTempPath(), "telrevan_zp_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(PolylineCrossingMarksTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), profile)
        Dim plan As Object = ProfilesTests.OpenDrawing("BLOCK" & vbTab & "Пикетаж" & vbLf & vbTab & "ATTDEF" & vbTab & "A0" & vbTab & "" & vbLf &
            "ENTITY" & vbTab & "7F" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,40,0,40,50" & vbLf)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = plan
        Dim cable = TELREVAN.My.MyProject.Forms.Кабель_основная
        cable.progIDstr = "AutoCAD.Application"
        ProfilesTests.Picks("7F 40,49")
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf f Is TELREVAN.Отметки_ЗП Then
                                               DirectCast(f, TELREVAN.Отметки_ЗП).TextBox1.Text = "30"
                                               DirectCast(f, TELREVAN.Отметки_ЗП).Button1.PerformClick()
                                           End If
                                           If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes
                                           Dim controls = Descendants(f)
                                           Dim open = controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                           If open Is Nothing Then Continue For
                                           controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = profile
                                           open.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            cable.ToolStripMenuItem26.PerformClick()
        End Using
        Dim marks = CType(plan.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Пикетаж")
        Assert.Equal({"40;50", "40;20", "30;0", "0;0"}, marks.Select(Function(m) Format(m.InsertionPoint(0), "0.###") & ";" & Format(m.InsertionPoint(1), "0.###")).ToArray())
        plan.Close(False)
        IO.File.Delete(profile)
    End Sub

    Private Shared Function Descendants(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(Descendants(c))
        Next
        Return all
    End Function
End Class
