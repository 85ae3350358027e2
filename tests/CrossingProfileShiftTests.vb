' The closed-crossing profile corrected twice with a vertical shift, as the user moves it up
' in steps: the reference level stored with a dot by the first correction is read back by the
' second.
Public Class CrossingProfileShiftTests
    <Fact>
    Public Sub SecondShiftMovesProfileAgain()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(CrossingProfileShiftTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        doc.SummaryInfo.Subject = "Профиль закрытого перехода"
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            For Each shift In {"2,5", "1"}
                f.TextBox5.Text = shift
                ProfilesTests.Answering(Sub() f.Button9.PerformClick())
            Next
        End Using
        Dim st As String = ""
        doc.SummaryInfo.GetCustomByKey("Точка отсчета", st)
        Assert.Equal("96.5", st)
        Assert.Equal(23.5, CDbl(doc.HandleToObject("1A").InsertionPoint(1)))
        doc.Close(False)
    End Sub
End Class
