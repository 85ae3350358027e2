' The list of the set's documents. "02. Ведомость документации" of the "ДОБАВИТЬ документ" menu forms
' "Ведомость технической документации" from its template; opened, it gets the "Содержание" editor page
' (VIBORdoc 7), whose ЗАПОЛНИТЬ writes each ticked document of the project with its number of pages, named
' without the number ("NN_") that the program's files of the set carry.
Public Class AsBuiltDocumentListNamesTests
    <Fact>
    Public Sub FillListsTickedDocumentsWithPages()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltDocumentListNamesTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        ' The program looks up its templates beside the running program (here the test runner).
        Dim name As String = "Ведомость технической документации.docx"
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", name)
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        File.Copy(Path.Combine(bin, "Файлы", name), template, True)
        Dim poles As String = Path.Combine(Application.StartupPath, "Файлы", "Ведомость опор ВЛ.docx")
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость опор ВЛ.docx"), poles, True)
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        Using user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.put = project
            f.ZAPOLNITPROEKT()
            f.ToolStripMenuItem38.PerformClick()
            f.ToolStripMenuItem31.PerformClick()
            File.Delete(template)
            File.Delete(poles)
            Assert.Equal("01_" & name, f.DataGridView1(1, 1).Value)
            f.DataGridView1(0, 0).Value = True
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 1)})
            Assert.Equal(7, f.VIBORdoc)
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "01_" & name), False)
            Dim rows = doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
            Assert.Equal({"1.", "Ведомость опор ВЛ", "1"}, rows(2).Take(3))
        End Using
    End Sub
End Class
