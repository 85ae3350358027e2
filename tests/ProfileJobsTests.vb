' From the windows the user opens: ground marks from the drawing into Профиль_земля, the
' bore laid in the shipped crossing template from Профиль, and the shipped open-laying profile
' template corrected.
Public Class ProfileJobsTests

    Private Shared Function Template(name As String) As Object
        Return TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(ProfileJobsTests).Assembly.Location), "Файлы", name), True)
    End Function

    ' "Отметки земли из чертежа" on the crossing linked in the plan (a polyline from (0;0) to
    ' (50;0)): the settings window is confirmed, each end takes the nearest mark; an end with no
    ' mark near it stays empty.
    <Fact>
    Public Sub GroundMarksComeFromTheDrawing()
        Dim doc As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "3A" & vbTab & "AcDbPolyline" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,50,0" & vbLf &
            "ENTITY" & vbTab & "5A" & vbTab & "AcDbText" & vbTab & "*Model_Space" & vbTab & "Layer=Горизонтали" & vbTab & "InsertionPoint=2,1,0" & vbTab & "TextString=98.4" & vbLf)
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim link = TELREVAN.My.MyProject.Forms.ПрофильГНБ_корректировка
        link.Activdoc0 = doc
        link.GNBHandle = "3A"
        Dim ground = TELREVAN.My.MyProject.Forms.Профиль_земля
        ground.DataGridView3.RowCount = 4
        ground.DataGridView3.Columns.Add("c2", "2")
        ground.DataGridView3.Item(2, 2).Value = "103"
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f In Application.OpenForms.OfType(Of TELREVAN.Профиль_отметка)().ToList()
                                           f.Button1.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            ground.ToolStripButton1.PerformClick()
        End Using
        Assert.Equal("98,4", ground.DataGridView3.Item(1, 2).Value)
        Assert.Equal("", ground.DataGridView3.Item(2, 2).Value)
        doc.Close(False)
    End Sub

    ' The rods button of Профиль opens Кабель_ГНБ; Esc at the rod pick lays nothing and shows the
    ' window again; then from the template's entry rod (its end at about (18;19,7)) a rod is laid
    ' toward a picked point and the profile counts it.
    <Fact>
    Public Sub BoreIsLaidInTheCrossingTemplate()
        Dim doc As Object = Template("Профиль ГНБ.dwg")
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim profile = TELREVAN.My.MyProject.Forms.Профиль
        profile.Activdoc10 = doc
        profile.KolSCVA = 0
        profile.Show()
        profile.Button1.PerformClick()
        Dim bore = TELREVAN.My.MyProject.Forms.Кабель_ГНБ
        Assert.True(bore.Visible)
        ProfilesTests.Picks("", "21", "30,18", "")
        ProfilesTests.Answering(Sub() bore.Button2.PerformClick())
        Assert.True(bore.Visible)
        Assert.Equal(0, profile.KolSCVA)
        ProfilesTests.Answering(Sub() bore.Button2.PerformClick())
        Dim rods = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Скважина ГНБ").ToList()
        Assert.True(rods.Count > 1)
        Dim start As Double() = rods(1).InsertionPoint
        Assert.Equal(15 + 3 * Math.Cos(6 * Math.PI / 180), start(0), 3)
        Assert.True(profile.KolSCVA > 0)
        doc.Close(False)
    End Sub

    ' The open-laying profile template is taken by the route profile's correction: a horizontal
    ' scale of 1:1000 instead of 1:500 halves the ground line's run from x = 1.
    <Fact>
    Public Sub OpenLayingTemplateIsCorrected()
        Dim doc As Object = Template("Профиль КЛ.dwg")
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.Профиль_корректировка()
            f.Show()
            Assert.NotEqual("НЕ шаблон профиля трассы!!!", f.Text)
            f.ComboBox2.Text = "1:1000"
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Assert.Equal(51.0, CDbl(doc.HandleToObject("1A").EndPoint(0)))
        doc.Close(False)
    End Sub
End Class
