' The CAD stand-in's window, as the person at the screen uses it beside the program: a drawing
' file opened becomes the active drawing; a wrong answer to "Выбрать" selects nothing.
Public Class CadWindowTests
    Private Shared Function Window(app As Object) As Form
        app.Visible = True
        Return Application.OpenForms.Cast(Of Form).Single(Function(f) f.GetType().Name = "CadWindow")
    End Function

    Private Shared Sub Press(window As Form, caption As String)
        window.Controls.OfType(Of Button).Single(Function(b) b.Text = caption).PerformClick()
    End Sub

    ' "Открыть": the file the person names is read and made the active drawing, its entities and
    ' its saved line records with it.
    <Fact>
    Public Sub OpenedDrawingBecomesActive()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_open_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & "SUMMARY" & vbTab & "Построение_TALRIVIO" & vbTab & "Л^VL1^^N-^^^^^^1" & vbLf &
            "ENTITY" & vbTab & "1A" & vbTab & "AcDbLine" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Coordinates=0,0,0,10,0,0" & vbLf)
        ProfilesTests.Picks(file)
        Press(Window(app), "Открыть")
        Dim doc As Object = app.ActiveDocument
        Assert.Equal(file, CStr(doc.FullName))
        Assert.Equal("VL1", CStr(doc.HandleToObject("1A").Layer))
        Dim record As Object = Nothing
        doc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", record)
        Assert.Equal("Л^VL1^^N-^^^^^^1", record)
        doc.Close(False)
    End Sub

    ' "Выбрать" answered with a handle the drawing doesn't hold: as a pick that selects nothing, the
    ' selection is empty and the program goes on; a good handle beside it is still taken.
    <Fact>
    Public Sub WrongHandleSelectsNothing()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "1A" & vbTab & "AcDbLine" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Coordinates=0,0,0,10,0,0" & vbLf)
        Dim w = Window(app)
        ProfilesTests.Picks("R-", "R- 1A")
        Press(w, "Выбрать")
        Assert.Equal(0, CInt(doc.PickfirstSelectionSet.Count))
        Press(w, "Выбрать")
        Assert.Equal("1A", CStr(doc.PickfirstSelectionSet.Item(0).Handle))
        doc.Close(False)
    End Sub
End Class
