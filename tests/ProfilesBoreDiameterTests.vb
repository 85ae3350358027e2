' The closed-crossing profile corrected with a bore diameter of its own: 500 mm on the
' profile's vertical scale 1:100 is 0,5 drawing units, as the bore window lays 300 mm as 0,3.
Public Class ProfilesBoreDiameterTests
    <Fact>
    Public Sub DiameterFollowsTheVerticalScale()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(ProfilesBoreDiameterTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.CheckBox1.Checked = True
            f.TextBox1.Text = "500"
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Assert.Equal(0.5, CDbl(doc.HandleToObject("21").GetDynamicBlockProperties()(15).Value))
        doc.Close(False)
    End Sub
End Class
