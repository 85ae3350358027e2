' The cable window's reading of the route sections into its route array: the selected ones
' (MASSIVvib) and the whole drawing's (MASSIV).
Public Class CableSelectionScanTests
    ' A section that lacks its attributes after the address stops the reading, and the user is told.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SectionNotReadIsTold(wholeDrawing As Boolean)
        Dim dwg As String = Path.Combine(Path.GetTempPath(), "telrevan_cable_selscan_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim a As String() = {"Участок 1"}
        Dim d As String() = Enumerable.Repeat("0", 60).ToArray
        d(3) = "100" : d(8) = "1) 1 Линия"
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf &
            "ENTITY" & vbTab & "B1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=0,0,0" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf)))
        Dim k As TELREVAN.Кабель_основная = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim messages As New List(Of String)
        Try
            k.Activdoc = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
            k.Activdoc.PickfirstSelectionSet.AddItems(CType(k.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().ToArray())
            Dim trassa(20, 201, 13) As Object
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                                messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                                box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                answer.Start()
                If wholeDrawing Then k.MASSIV(trassa, "KL1", 0, New Object(20) {}) Else k.MASSIVvib(trassa, "KL1", 0, New Object(20) {})
            End Using
            Assert.Contains(messages, Function(m) m.StartsWith("Не удалось прочитать участки трассы: "))
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
