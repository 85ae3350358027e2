' The cable window's route table read from a selection (MASSIVVIBtab) keeps a section's attribute
' text before '#' beside the pipe lists that the same columns hold.
Public Class CableSelectionTableAttributePrefixTests
    ' One section 100 long on layer KL1 with attribute 5 "П-1#ААБл 3х120" and no pipes.
    <Fact>
    Public Sub PrefixBeforeMarkerIsKept()
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_cable_selprefix_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim a As String() = Enumerable.Repeat("", 21).ToArray
        a(0) = "Участок 1" : a(5) = "П-1#ААБл 3х120"
        Dim d As String() = Enumerable.Repeat("0", 60).ToArray
        d(3) = "100" : d(8) = "1) Линия"
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf &
            "ENTITY" & vbTab & "B1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=0,0,0" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf)))
        Dim k As TELREVAN.Кабель_основная = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            k.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
            k.MASSIVVIBtab("KL1", k.Activdoc.ModelSpace)
            Assert.Equal({"ААБл 3х120", "П-1"}, {CStr(k.DataGridView2(18, 0).Value), CStr(k.DataGridView2(24, 0).Tag)})
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
