' The CAD jobs, run through the program's own code on the CAD stand-in (stubs/CAD), which the
' program reaches by its own lookup, Marshal.GetActiveObject (src/Marshal.vb, src/Marshal2.vb).
Public Class CadTests
    Private Const Frame As String = "ENTITY" & vbTab & "1A0" & vbTab & "AcDbBlockReference" & vbTab & "*Paper_Space" & vbTab &
        "Layer=0" & vbTab & "Name=Рамка" & vbTab & "InsertionPoint=500,20,0" & vbLf &
        vbTab & "DYNPROP" & vbTab & "Ширина" & vbTab & "420" & vbLf & vbTab & "DYNPROP" & vbTab & "Высота" & vbTab & "297" & vbLf &
        vbTab & "DYNPROP" & vbTab & "Формат" & vbTab & "A3" & vbLf & vbTab & "DYNPROP" & vbTab & "Лист" & vbTab & "1" & vbLf &
        vbTab & "DYNPROP" & vbTab & "Вид" & vbTab & "1. Чертеж" & vbLf

    ' A drawing of the stand-in, opened in the CAD that the program finds running.
    Private Shared Function OpenDrawing(entities As String) As Object
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_cad_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & entities)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Return doc
    End Function

    Private Shared Function Signatures(ParamArray names() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_sign_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each n In names
            IO.File.WriteAllBytes(Path.Combine(dir, n & ".jpg"), {&HFF, &HD8, &HFF, &HD9})
        Next
        Return dir
    End Function

    ' The stamp's signature pictures. Old pictures on Слой_Подписи in the frame's corner go,
    ' other entities stay, and the signer's picture lands in paper space on its row.
    <Fact>
    Public Sub StampPlacesSignaturePictureInFrame()
        Dim doc As Object = OpenDrawing(Frame &
            "ENTITY" & vbTab & "1B0" & vbTab & "AcDbRasterImage" & vbTab & "*Paper_Space" & vbTab & "Layer=Слой_Подписи" & vbTab & "InsertionPoint=340,50,0" & vbLf &
            "ENTITY" & vbTab & "1B1" & vbTab & "AcDbText" & vbTab & "*Paper_Space" & vbTab & "Layer=Надписи" & vbTab & "InsertionPoint=340,50,0" & vbTab & "TextString=Изм." & vbLf)
        doc.ActiveSpace = 0
        Dim dir As String = Signatures("Орехов")
        Using stamp As New TELREVAN.Редактирование_штампа()
            stamp.Podpisi = dir
            stamp.ComboBox7.Text = "Да"
            stamp.ComboBox22.Text = "Орехов"
            Dim pod As Integer = 0
            stamp.PODPIC2(doc, doc.HandleToObject("1A0"), pod)
            Assert.Equal(0, pod)
        End Using
        Assert.ThrowsAny(Of Exception)(Function() doc.HandleToObject("1B0"))
        Assert.Equal("Изм.", doc.HandleToObject("1B1").TextString)
        Dim pictures = CType(doc.PaperSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbRasterImage").ToList()
        Assert.Single(pictures)
        Assert.Equal("Слой_Подписи", pictures(0).Layer)
        Assert.Equal(dir & "\Орехов.jpg", pictures(0).ImageFile)
        Assert.Equal({350.0, 50.0}, CType(pictures(0).InsertionPoint, Double()).Take(2).ToArray())
        Assert.Equal(5.0, pictures(0).ImageHeight)
        doc.Close(False)
    End Sub

    ' A frame in model space, with model space active, gets the picture there, on its row.
    <Fact>
    Public Sub StampPlacesSignaturePictureInModelSpaceFrame()
        Dim doc As Object = OpenDrawing(Frame.Replace("*Paper_Space", "*Model_Space"))
        doc.ActiveSpace = 1
        Using stamp As New TELREVAN.Редактирование_штампа()
            stamp.Podpisi = Signatures("Орехов")
            stamp.ComboBox7.Text = "Да"
            stamp.ComboBox22.Text = "Орехов"
            stamp.PODPIC2(doc, doc.HandleToObject("1A0"), 0)
        End Using
        Dim pictures = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbRasterImage").ToList()
        Assert.Single(pictures)
        Assert.Equal({350.0, 50.0}, CType(pictures(0).InsertionPoint, Double()).Take(2).ToArray())
        doc.Close(False)
    End Sub

    ' A signer without a picture file is reported through pod, and the other rows still get theirs.
    <Fact>
    Public Sub StampReportsMissingSignaturePicture()
        Dim doc As Object = OpenDrawing(Frame)
        doc.ActiveSpace = 0
        Using stamp As New TELREVAN.Редактирование_штампа()
            stamp.Podpisi = Signatures("Травин")
            stamp.ComboBox7.Text = "Да"
            stamp.ComboBox22.Text = "Пахомов"
            stamp.ComboBox21.Text = "Травин"
            Dim pod As Integer = 0
            stamp.PODPIC2(doc, doc.HandleToObject("1A0"), pod)
            Assert.Equal(1, pod)
        End Using
        Dim pictures = CType(doc.PaperSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbRasterImage").ToList()
        Assert.Single(pictures)
        Assert.EndsWith("Травин.jpg", CStr(pictures(0).ImageFile))
        doc.Close(False)
    End Sub

    ' With no drawing open in the CAD the stamp stops at once and says so in its error window.
    <Fact>
    Public Sub StampWithoutDrawingShowsError()
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        For Each d In CType(app.Documents, IEnumerable).Cast(Of Object)().ToList()
            d.Close(False)
        Next
        Using stamp As New TELREVAN.Редактирование_штампа()
            stamp.ToolStripButton1.PerformClick()
        End Using
        Dim err = Application.OpenForms.OfType(Of TELREVAN.Ошибка)().Single()
        Assert.Equal("Не запущен AutoCAD (нужной версии)!!!", err.RichTextBox1.Text)
        err.Close()
    End Sub
End Class
