' The shipped closed-crossing profile corrected to another horizontal scale (1:100 to 1:200,
' the exit point from x 65 to 32,5): the entry and exit points' numbers and the entry rod's slope
' label go with their blocks (they stood at the origin and were moved by the blocks' shift).
Public Class CrossingProfileLabelsTests
    <Fact>
    Public Sub LabelsStayOnTheirPoints()
        Dim cad As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = cad.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(CrossingProfileLabelsTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        cad.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.ComboBox2.Text = "1:200"
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        For Each handle In {"1A", "1B", "21"}
            Dim block As Object = doc.HandleToObject(handle)
            Dim label As Double() = block.GetAttributes()(0).InsertionPoint, at As Double() = block.InsertionPoint
            Assert.Equal(at(0), label(0), 6)
            Assert.Equal(at(1), label(1), 6)
        Next
        Assert.Equal(32.5, CDbl(doc.HandleToObject("1B").InsertionPoint(0)), 6)
        doc.Close(False)
    End Sub
End Class
