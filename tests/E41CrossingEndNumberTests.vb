' J13: "Привязать закрытый переход" on a crossing numbered 8 with nothing at its end: the end point
' takes the next number, 9 (it took 3, the default 2 plus one, whatever the crossing's number).
Public Class E41CrossingEndNumberTests
    <Fact>
    Public Sub EndTakesNumberAfterCrossing()
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Dim crossing As String = "ENTITY" & vbTab & "3A" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=ГНБ" & vbTab & "InsertionPoint=200,0,0" & vbLf
        For i = 0 To 7
            crossing &= vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & {"8", "", "", "Z", "", "", "", "#"}(i) & vbLf
        Next
        For i = 0 To 5
            crossing &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 4, "60", "0") & vbLf
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing(crossing)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            ProfilesTests.Picks("3A")
            ProfilesTests.Answering(Sub() f.Button3.PerformClick())
            Assert.Equal("8", f.TextBox2.Text)
            Assert.Equal("9", f.TextBox3.Text)
        End Using
        doc.Close(False)
    End Sub
End Class
