' The closed-crossing profile's correction refused for a bore diameter ticked but left empty
' ("Установите диаметр скважины!!!") leaves the profile as it was: its vertical scale, its stored
' diameter and its entry point.
Public Class CrossingDiameterRefusedTests
    <Fact>
    Public Sub EmptyDiameterChangesNothing()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(CrossingDiameterRefusedTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.ComboBox1.Text = "1:200"
            f.CheckBox1.Checked = True
            f.TextBox1.Text = ""
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Dim scale As String = "", diameter As String = ""
        doc.SummaryInfo.GetCustomByKey("Масштаб вертикальный", scale)
        doc.SummaryInfo.GetCustomByKey("Диаметр скважины", diameter)
        Assert.Equal({"100", "300"}, {scale, diameter})
        Assert.Equal(20.0, CDbl(doc.HandleToObject("1A").InsertionPoint(1)))
        doc.Close(False)
    End Sub
End Class
