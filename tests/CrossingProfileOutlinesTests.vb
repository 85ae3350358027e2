' The closed-crossing profile corrected to a new horizontal scale: a pipe outline (ellipse) on the
' profile is redrawn at its new place, and one left of the profile's start (X 0), which the
' rescale does not move, stays as it was.
Public Class CrossingProfileOutlinesTests
    <Fact>
    Public Sub RescaleKeepsOutlinesLeftOfProfile()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(CrossingProfileOutlinesTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        doc.ModelSpace.AddEllipse(New Double() {-5, 10, 0}, New Double() {0, 1, 0}, 1.0)
        doc.ModelSpace.AddEllipse(New Double() {45, 10, 0}, New Double() {0, 1, 0}, 1.0)
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.ComboBox2.Text = "1:200"
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Dim x = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbEllipse").Select(Function(e) CDbl(e.Center(0))).OrderBy(Function(v) v)
        Assert.Equal({-5.0, 22.5}, x)
        doc.Close(False)
    End Sub
End Class
