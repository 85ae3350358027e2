' Stand-in for the CAD host: plotting a layout. PlotToFile writes a PDF through iTextSharp, one
' page the size of the layout's plot window (drawing units as millimetres), listing the texts and
' attribute values that stand inside the window. Not the CAD's drawing of the sheet.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace TELREVAN.CadStub

    Public Class CadPlot
        Private ReadOnly _doc As CadDocument
        Public Property NumberOfCopies As Integer = 1

        Friend Sub New(doc As CadDocument)
            _doc = doc
        End Sub

        Public Function PlotToFile(fileName As String, Optional plotConfig As Object = Nothing) As Boolean
            Dim lay = If(_doc.ActiveLayout, _doc.Layouts.Item(0))
            Dim w = lay.Window
            Dim inside = Function(p As Double()) w Is Nothing OrElse (p(0) >= Math.Min(w(0), w(2)) AndAlso p(0) <= Math.Max(w(0), w(2)) AndAlso p(1) >= Math.Min(w(1), w(3)) AndAlso p(1) <= Math.Max(w(1), w(3)))
            Dim size As Rectangle = PageSize.A4
            If w IsNot Nothing AndAlso Math.Abs(w(2) - w(0)) > 1 AndAlso Math.Abs(w(3) - w(1)) > 1 Then size = New Rectangle(CSng(Math.Abs(w(2) - w(0)) * 72 / 25.4), CSng(Math.Abs(w(3) - w(1)) * 72 / 25.4))
            Dim fontFile = "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"
            If Not File.Exists(fontFile) Then fontFile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf")
            Dim font As New Font(BaseFont.CreateFont(fontFile, "Cp1251", BaseFont.EMBEDDED), 9)
            Using fs As New FileStream(fileName, FileMode.Create)
                Dim pdf As New Document(size, 20, 20, 20, 20)
                PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                pdf.Add(New Paragraph(_doc.Name & " / " & lay.Name, font))
                For Each e In lay.Block.Entities.Where(Function(x) inside(CadEntity.Point3(x.InsertionPoint)))
                    If e.TextString <> "" Then pdf.Add(New Paragraph(e.TextString, font))
                    For Each a In e.Attributes.Where(Function(x) x.TextString <> "")
                        pdf.Add(New Paragraph(a.TagString & ": " & a.TextString, font))
                    Next
                Next
                pdf.Close()
            End Using
            Return True
        End Function

        ''' <summary>The stand-in has no printer: nothing is printed.</summary>
        Public Function PlotToDevice(Optional plotConfig As Object = Nothing) As Boolean
            Return False
        End Function
    End Class

End Namespace
