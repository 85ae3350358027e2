Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class ContentsTemplateTests
    ' The contents template shipped beside the program (Файлы\Содержание.docx), copied into the
    ' project folder, is found by its keyword; "Вставить в содержание (WORD)" fills its table with the
    ' contents rows (an appendix above its designation) and the document Word shows is saved there.
    <Fact>
    Public Sub ContentsRowsGoIntoShippedTemplate()
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_contents_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim doc As String = Path.Combine(project, "00 Содержание.docx")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ContentsTemplateTests).Assembly.Location), "Файлы", "Содержание.docx"), doc)
        TELREVAN.My.MyProject.Forms.Form10.put = project
        Dim s As TELREVAN.Содержание = TELREVAN.My.MyProject.Forms.Содержание
        s.DataGridView2.Rows.Add("ТЛ-01.С", "Содержание", "1 л.", "")
        s.DataGridView2.Rows.Add("ТЛ-01.ЭС", "Схема электрическая", "2 л.", "Приложение А")
        s.ToolStripButton6.PerformClick()
        Dim word As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Word")
        word.Controls.OfType(Of Button).Single(Function(b) b.Text = "Сохранить").PerformClick()
        word.Close()
        Using d = WordprocessingDocument.Open(doc, False)
            Dim rows = d.MainDocumentPart.Document.Body.Elements(Of W.Table).First().Elements(Of W.TableRow).Select(Function(r) r.Elements(Of W.TableCell).Select(Function(c) String.Join("|", c.Elements(Of W.Paragraph).Select(Function(p) p.InnerText))).ToArray).ToList
            Assert.Equal(3, rows.Count)
            Assert.Equal({"ТЛ-01.С", "Содержание", "1 л."}, rows(1))
            Assert.Equal({"Приложение А|ТЛ-01.ЭС", "Схема электрическая", "2 л."}, rows(2))
        End Using
    End Sub
End Class
