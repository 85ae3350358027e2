' Part of the Word stand-in (see WordApplication.vb): ExportAsFixedFormat's PDF, a plain listing of
' the document body's paragraphs and tables written through iTextSharp, on the first section's
' page size, a new page at each page break. Not Word's layout. Text is in the Windows-1251 code
' page (Russian and Latin), so a reader finds it in the page content as written.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace TELREVAN.OfficeStub

    Friend Module PdfListing
        Private ReadOnly FontFiles As String() = {
            "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf",
            IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf")}

        Private Function TextFont() As Font
            For Each f In FontFiles
                If File.Exists(f) Then Return New Font(BaseFont.CreateFont(f, "Cp1251", BaseFont.EMBEDDED), 9)
            Next
            Return FontFactory.GetFont(FontFactory.HELVETICA, "Cp1251", 9)
        End Function

        Sub Write(body As W.Body, section As W.SectionProperties, path As String)
            Dim size As Rectangle = PageSize.A4
            Dim pg = section.GetFirstChild(Of W.PageSize)()
            If pg IsNot Nothing AndAlso pg.Width IsNot Nothing AndAlso pg.Height IsNot Nothing Then size = New Rectangle(pg.Width.Value / 20.0F, pg.Height.Value / 20.0F)
            Dim font = TextFont()
            Using fs As New FileStream(path, FileMode.Create)
                Dim pdf As New Document(size, 36, 36, 36, 36)
                PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                pdf.Add(New Paragraph(" ", font))
                For Each el In body.Elements()
                    If TypeOf el Is W.Paragraph Then
                        If el.Descendants(Of W.PageBreakBefore)().Any() Then pdf.NewPage()
                        pdf.Add(New Paragraph(WordText.ParagraphText(CType(el, W.Paragraph)), font))
                        If el.Descendants(Of W.Break)().Any(Function(b) b.Type IsNot Nothing AndAlso b.Type.Value = W.BreakValues.Page) Then pdf.NewPage()
                    ElseIf TypeOf el Is W.Table Then
                        Dim t = CType(el, W.Table)
                        Dim grid As New PdfPTable(Math.Max(1, WordText.GridColumns(t))) With {.WidthPercentage = 100}
                        For Each row In t.Elements(Of W.TableRow)()
                            Dim used = 0
                            For Each c In row.Elements(Of W.TableCell)()
                                grid.AddCell(New PdfPCell(New Phrase(WordText.GetText(c), font)) With {.Colspan = WordText.Span(c)})
                                used += WordText.Span(c)
                            Next
                            For i = used + 1 To grid.NumberOfColumns
                                grid.AddCell(New PdfPCell(New Phrase("", font)))
                            Next
                        Next
                        pdf.Add(grid)
                    End If
                Next
                pdf.Close()
            End Using
        End Sub
    End Module
End Namespace
