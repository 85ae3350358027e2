' "Редактор опоры" opens the pole selected in the drawing, though drawing a line
' has left the main window's Obhandle on the last pole drawn.
Public Class PoleEditorSelectionTests
    <Fact>
    Public Sub EditorOpensSelectedPoleNotLastDrawn()
        Dim doc As Object = MainWindowTests.OpenDrawing()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = doc
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        main.UGOL = 1000
        main.ПрефОоры.Text = "Z-"
        For i As Integer = 0 To 3
            main.MassivOpor(i, 0) = "П1" : main.MassivOpor(i, 5) = "90"
        Next
        Dim start() As Double = {0, 0, 0}
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE2023(doc, start, main.UGOL, "", main.starBlock))
        Dim poles = CType(doc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference").OrderBy(Function(p) CDbl(p.InsertionPoint(0))).ToList()
        Assert.Equal(CStr(poles(2).Handle), main.Obhandle)
        For Each n In {0, 1}
            doc.PickfirstSelectionSet.Clear()
            doc.PickfirstSelectionSet.AddItems(New Object() {poles(n)})
            Using editor As New TELREVAN.Редактор_опоры()
                editor.Show()
                Assert.Equal({CStr(poles(n).Handle), "Z-" & (n + 1)}, {editor.Obhandle, editor.TextBox1.Text})
            End Using
        Next
    End Sub
End Class
