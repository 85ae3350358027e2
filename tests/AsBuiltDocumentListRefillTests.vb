' The as-built list of documents ("Ведомость технической документации", ЗАПОЛНИТЬ on its
' "Содержание" page) lists the ticked documents of the project; filled again with fewer ticked, it
' keeps no row of the earlier fill.
Public Class AsBuiltDocumentListRefillTests
    <Fact>
    Public Sub RefillWithFewerDocumentsDropsTheirRows()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltDocumentListRefillTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость координат ВЛ.docx"), Path.Combine(project, "00_Ведомость координат ВЛ.docx"))
        File.Copy(Path.Combine(bin, "Файлы", "Паспорт проекта ВЛ.docx"), Path.Combine(project, "01_Паспорт проекта ВЛ.docx"))
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость технической документации.docx"), Path.Combine(project, "02_Ведомость технической документации.docx"))
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        Using user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.put = project
            f.ZAPOLNITPROEKT()
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 2)})
            Assert.Equal(7, f.VIBORdoc)
            f.DataGridView1(0, 0).Value = True
            f.DataGridView1(0, 1).Value = True
            f.ToolStripButton7.PerformClick()
            f.DataGridView1(0, 1).Value = False
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "02_Ведомость технической документации.docx"), False)
            Dim rows = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) String.Join("|", r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText))).ToList
            Assert.Equal(3, rows.Count)
            Assert.StartsWith("1.|Ведомость координат ВЛ|", rows(2))
        End Using
    End Sub
End Class
