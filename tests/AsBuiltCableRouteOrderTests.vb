' The cable line's rows for the as-built coordinate sheet (MASSIVtab, then SORTIROVCAKL) follow the
' route: a section that starts where another ends comes right after it, whatever its number.
Public Class AsBuiltCableRouteOrderTests
    <Fact>
    Public Sub SectionsFollowTheRoute()
        Assert.Equal({"Участок 1", "Участок 3", "Участок 2"}, RouteRows({"1 0", "2 200", "3 100"}))
    End Sub

    ' The route starts at a section numbered after others (7, 8, then 1, 2): the start goes on top.
    <Fact>
    Public Sub RouteStartNotTheLowestNumberGoesFirst()
        Assert.Equal({"Участок 7", "Участок 8", "Участок 1", "Участок 2"}, RouteRows({"1 200", "2 300", "7 0", "8 100"}))
    End Sub

    ' The same route along Y, each section's angle π/2 in property 4 as the cable window writes it, the drawing
    ' saved and opened again (the CAD window's "Сохранить", then "Открыть"): section 8's end still meets section 1's start.
    <Fact>
    Public Sub RouteAlongYSavedAndOpenedAgainKeepsItsOrder()
        Assert.Equal({"Участок 7", "Участок 8", "Участок 1", "Участок 2"}, RouteRows({"1 200", "2 300", "7 0", "8 100"}, Math.PI / 2))
    End Sub

    ' Sections "number x" 100 long on layer KL1, x along the angle from 360,0; the rows MASSIVtab leaves in DataGridView20.
    ' A route at an angle gets it in property 4 in the CAD, and the drawing is saved and opened again.
    Private Shared Function RouteRows(sections As String(), Optional angle As Double = 0) As String()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_asbuilt_route_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim text As String = "TELREVAN CAD stand-in drawing" & vbLf
        For Each s In sections
            Dim a As String() = Enumerable.Repeat("", 21).ToArray
            a(0) = "Участок " & s.Split(" "c)(0) : a(5) = "#"
            Dim d As String() = Enumerable.Repeat("0", 60).ToArray
            d(3) = "100" : d(8) = "1) Линия"
            text &= "ENTITY" & vbTab & "B" & s.Split(" "c)(0) & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=" & CInt(360 + s.Split(" "c)(1) * Math.Cos(angle)) & "," & CInt(s.Split(" "c)(1) * Math.Sin(angle)) & ",0" & vbLf &
                String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
                String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf))
        Next
        File.WriteAllText(dwg, text)
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        f.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        If angle <> 0 Then
            For Each b In f.Activdoc.ModelSpace
                b.GetDynamicBlockProperties(4).Value = angle
            Next
            f.Activdoc.Save()
            f.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        End If
        f.MASSIVtab("KL1")
        Return Enumerable.Range(0, f.DataGridView20.RowCount).Select(Function(i) CStr(f.DataGridView20(2, i).Value)).ToArray
    End Function
End Class
