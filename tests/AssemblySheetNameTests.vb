' The set assembly (Form40, "Печать в PDF") names a drawing's sheet PDF by the sheet number its
' frame holds (attribute 26, ЛИСТ), as the print list (Печать) names it: sheet 2 of "01 План.dwg" is
' "01 План_л.2.pdf".
Public Class AssemblySheetNameTests
    <Fact>
    Public Sub SheetPdfIsNamedByFrameSheetNumber()
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_sheetname_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim drawing As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(AssemblySheetNameTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"))
        Dim frame As Integer = drawing.IndexOf("ENTITY" & vbTab & "F0")
        File.WriteAllText(Path.Combine(project, "01 План.dwg"), drawing.Substring(0, frame) & drawing.Substring(frame).Replace(vbTab & "ЛИСТ" & vbTab, vbTab & "ЛИСТ" & vbTab & "2"))
        Try
            TELREVAN.My.MyProject.Forms.Form10.put = project
            Dim f40 = TELREVAN.My.MyProject.Forms.Form40
            f40.ZAPOLNIT()
            f40.DataGridView1.Rows(0).Cells("CHECK").Value = True
            f40.DWGToPDFToolStripMenuItem2.PerformClick()
            Using New Ответчик(DialogResult.Yes)
                f40.ToolStripButton7.PerformClick()
            End Using
            Assert.Equal({"01 План_л.2.pdf"}, Directory.GetFiles(project, "*.pdf", SearchOption.AllDirectories).Select(Function(f) Path.GetFileName(f)).ToArray())
        Finally
            Directory.Delete(project, True)
        End Try
    End Sub
End Class
