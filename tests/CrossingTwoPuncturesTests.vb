' "Откорректировать пересечения труб" on a crossing point that two bores pass under, one drilled by
' variant 1 (left to right) and one by variant 2: the point shows two punctures, one under the
' other, with the variant-1 depth in property 2 and the variant-2 depth in property 18.
Public Class CrossingTwoPuncturesTests
    <Fact>
    Public Sub PointOverBothVariantsShowsTwoPunctures()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Path.GetDirectoryName(GetType(CrossingTwoPuncturesTests).Assembly.Location), "Файлы", "Профиль ГНБ.dwg"), True)
        app.ActiveDocument = doc
        Dim second As Object = doc.ModelSpace.InsertBlock(New Double() {15, 18, 0}, "Скважина ГНБ", 1, 1, 1, 0)
        For Each bore In {doc.HandleToObject("21"), second}
            Dim p = bore.GetDynamicBlockProperties()
            p(2).Value = 50.0 : p(3).Value = 0.0 : p(5).Value = 27.0 : p(15).Value = 0.0
        Next
        TELREVAN.My.MyProject.Forms.Кабель_основная.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.ПрофильГНБ_корректировка()
            f.Show()
            f.CheckBox2.Checked = True
            ProfilesTests.Answering(Sub() f.Button9.PerformClick())
        End Using
        Dim point = doc.HandleToObject("1A").GetDynamicBlockProperties()
        Assert.Equal({"5) 2 прокола ( один под другим)", "20", "18"}, {CStr(point(4).Value), CStr(point(2).Value), CStr(point(18).Value)})
        doc.Close(False)
    End Sub
End Class
