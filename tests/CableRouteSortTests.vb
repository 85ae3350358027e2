' The cable window's route table (MASSIVtab, then SORTIROVCA), which "Построить полилинию по оси КЛ",
' "Ведомость координат" and the chainage read, follows the route when its first section is not the lowest number.
Public Class CableRouteSortTests
    ' Sections 7, 8, then 1, 2, each 100 long along X on layer KL1, joined end to start from X = 0.
    <Fact>
    Public Sub RouteStartNotTheLowestNumberGoesFirst()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_cable_route_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim text As String = "TELREVAN CAD stand-in drawing" & vbLf
        For Each s In {"1 200", "2 300", "7 0", "8 100"}
            Dim a As String() = Enumerable.Repeat("", 21).ToArray
            a(0) = "Участок " & s.Split(" "c)(0) : a(5) = "#"
            Dim d As String() = Enumerable.Repeat("0", 60).ToArray
            d(3) = "100" : d(8) = "1) Линия"
            text &= "ENTITY" & vbTab & "B" & s.Split(" "c)(0) & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=" & s.Split(" "c)(1) & ",0,0" & vbLf &
                String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
                String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf))
        Next
        File.WriteAllText(dwg, text)
        Dim k As TELREVAN.Кабель_основная = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
            k.MASSIVtab("KL1")
            Assert.Equal({"Участок 7", "Участок 8", "Участок 1", "Участок 2"}, Enumerable.Range(0, k.DataGridView2.RowCount).Select(Function(i) CStr(k.DataGridView2(2, i).Value)).ToArray)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' A pipe exactly on a section (7.3 long from 0,0 along X, pipe at 0.7,0) is bound to it when the table is read from a selection.
    <Fact>
    Public Sub PipeExactlyOnTheSectionIsBound()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_cable_route_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim a As String() = Enumerable.Repeat("#", 21).ToArray : a(0) = "Участок 1"
        Dim d As String() = Enumerable.Repeat("0", 60).ToArray : d(3) = "7.3" : d(5) = "1) На 1 ЛИНИЮ" : d(8) = "1) Линия"
        Dim text As String = "TELREVAN CAD stand-in drawing" & vbLf
        For Each b In {"B1" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=0,0,0", "F1" & vbTab & "Layer=0" & vbTab & "Name=Труба" & vbTab & "InsertionPoint=0.7,0,0"}
            text &= "ENTITY" & vbTab & b.Split(vbTab(0))(0) & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & b.Substring(2) & vbLf &
                String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
                String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf))
        Next
        File.WriteAllText(dwg, text)
        Dim k As TELREVAN.Кабель_основная = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
            k.MASSIVVIBtab("KL1", k.Activdoc.ModelSpace)
            Assert.Equal("F1", CStr(k.DataGridView2(27, 0).Value))
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
