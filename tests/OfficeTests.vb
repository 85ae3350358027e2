Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class OfficeTests
    ' The as-built set's PDF step opens a project document in Word, numbers its pages on
    ' from the pages before it and exports it to PDF in a new folder under the project.
    <Fact>
    Public Sub AsBuiltDocumentIsNumberedAndExportedToPdf()
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_office_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim source As String = Path.Combine(project, "Акт №7.docx")
        Using doc = WordprocessingDocument.Create(source, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            doc.AddMainDocumentPart().Document = New W.Document(New W.Body(
                New W.Paragraph(New W.Run(New W.Text("Акт освидетельствования скрытых работ №7"), New W.Break() With {.Type = W.BreakValues.Page})),
                New W.Paragraph(New W.Run(New W.Text("Опора 12: заземление 4 Ом")))))
        End Using
        Try
            Dim asBuilt As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
            asBuilt.DataGridView1.Rows.Add()
            asBuilt.DataGridView1(1, 0).Tag = source
            Using print As New TELREVAN.Исполнительная_печать()
                print.CheckBox1.Checked = True
                print.ComboBox2.SelectedIndex = 0
                Dim put1 As String = "", pdfFiles(1000) As String, nomerlista(1000) As Integer, nstr As Integer = 5, sch As Integer = 0
                print.PDF(project, 0, put1, pdfFiles, nomerlista, nstr, sch)

                ' Two pages numbered from 5: the next document starts at 7.
                Assert.Equal(7, nstr)
                Assert.Equal(1, sch)
                Assert.Equal(put1 & "\Акт №7.pdf", pdfFiles(0))
                Dim reader As New iTextSharp.text.pdf.PdfReader(pdfFiles(0))
                Assert.Equal(2, reader.NumberOfPages)
                Assert.Contains("Опора 12: заземление 4 Ом", Text.Encoding.GetEncoding(1251).GetString(reader.GetPageContent(2)))
                reader.Close()
            End Using
        Finally
            Directory.Delete(project, True)
        End Try
    End Sub
End Class
