' "Привязать закрытый переход" on a crossing of the plan takes its bore variant: the
' crossing's variant number (attribute 7 before "#") is looked up in the drawing's project
' (groups of six fields, the number first, the closed crossing fifth) among the catalogue's closed
' crossings.
Public Class ProfilesBoreVariantTests
    <Fact>
    Public Sub LinkedCrossingTakesItsVariant()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim cable = TELREVAN.My.MyProject.Forms.Кабель_основная
        cable.progIDstr = "AutoCAD.Application"
        For i = 1 To 2
            Dim row = cable.Database1DataSet1.Tables("Траншея").NewRow()
            row(0) = 90 + i : row(1) = "ГНБ-" & i : row(2) = "Закрытый переход"
            cable.Database1DataSet1.Tables("Траншея").Rows.Add(row)
        Next
        Dim crossing As String = "ENTITY" & vbTab & "3A" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=ГНБ" & vbTab & "InsertionPoint=100,100,0" & vbLf
        For i = 0 To 7
            crossing &= vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & {"5", "", "", "Z", "", "", "", "2#"}(i) & vbLf
        Next
        For i = 0 To 5
            crossing &= vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 4, "40", "0") & vbLf
        Next
        Dim doc As Object = ProfilesTests.OpenDrawing("SUMMARY" & vbTab & "ПРОЕКТ" & vbTab & "KL1^1*a*b*c*d*ГНБ-1*2*a*b*c*d*ГНБ-2" & vbLf & crossing)
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").ActiveDocument = doc
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            ProfilesTests.Picks("3A")
            ProfilesTests.Answering(Sub() f.Button3.PerformClick())
            Assert.Equal("3A", f.GNBHandle)
            Assert.Equal("ГНБ-2", f.ComboBox3.Text)
        End Using
        doc.Close(False)
    End Sub
End Class
