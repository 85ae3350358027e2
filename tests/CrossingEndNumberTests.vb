' "Привязать закрытый переход" on a crossing numbered Г-21 with nothing at its end: the end point
' takes the crossing's number with its last number part plus one, Г-22 (it took 1, Val("Г-21") + 1;
' before that 3, the default 2 plus one); "Привязать другой переход" on it renumbered Г-9 gives Г-10.
Public Class CrossingEndNumberTests
    <Fact>
    Public Sub EndTakesNumberAfterCrossing()
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim crossing As String = "ENTITY" & vbTab & "3A" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=ГНБ" & vbTab & "InsertionPoint=200,0,0" & vbLf
        For i = 0 To 7
            crossing &= vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & {"Г-21", "", "", "Z", "", "", "", "#"}(i) & vbLf
        Next
        For i = 0 To 5
            crossing &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 4, "60", "0") & vbLf
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(crossing)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            ProfilesTests.Picks("3A", "3A")
            ProfilesTests.Answering(Sub() f.Button3.PerformClick())
            Assert.Equal("Г-21", f.TextBox2.Text)
            Assert.Equal("Г-22", f.TextBox3.Text)
            doc.HandleToObject("3A").GetAttributes()(0).TextString = "Г-9"
            ProfilesTests.Answering(Sub() f.Button2.PerformClick())
            Assert.Equal("Г-10", f.TextBox3.Text)
        End Using
        doc.Close(False)
    End Sub
End Class
