' The closed-crossing profile corrected to a new horizontal scale (1:100 to 1:200): the bore's
' rods and the drilling machine move with the ground, so the entry rod and the machine still start at
' the entry point (x 15 to 7,5), and the rod's label stays 6 above its start (y 20), at 26.
Public Class ProfilesRodRescaleTests
    <Fact>
    Public Sub HorizontalRescaleKeepsBoreOnEntryPoint()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(ProfilesRodRescaleTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        doc.HandleToObject("21").GetDynamicBlockProperties()(5).Value = 26.0
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.ComboBox2.Text = "1:200"
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Assert.Equal(7.5, CDbl(doc.HandleToObject("1A").InsertionPoint(0)))
        Assert.Equal(7.5, CDbl(doc.HandleToObject("21").InsertionPoint(0)))
        Assert.Equal(7.5, CDbl(doc.HandleToObject("20").InsertionPoint(0)))
        Assert.Equal(26.0, CDbl(doc.HandleToObject("21").GetDynamicBlockProperties()(5).Value))
        doc.Close(False)
    End Sub
End Class
