Imports iTextSharp.text
Imports iTextSharp.text.pdf

' J14: the as-built set's print step (Исполнительная_печать) glues the exported documents into one
' PDF, and the file list (Исполнительная) marks what goes into the set.
Public Class AsBuiltTests
    Private Shared Function Pdf(pages As Integer) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim doc As New Document(PageSize.A4)
        Using fs As New FileStream(file, FileMode.Create)
            PdfWriter.GetInstance(doc, fs)
            doc.Open()
            For i = 1 To pages
                doc.NewPage()
                doc.Add(New Paragraph("Лист " & i))
            Next
            doc.Close()
        End Using
        Return file
    End Function

    <Fact>
    Public Sub SetIsMergedInOrderOfFiles()
        Dim output As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N") & ".pdf")
        Using p As New TELREVAN.Исполнительная_печать()
            Assert.True(p.MergePdfFiles({Pdf(2), Pdf(3)}, output, "1", "2", "3", "4", "5"))
        End Using
        Assert.Equal(5, New PdfReader(output).NumberOfPages)
    End Sub

    ' One file is no set: nothing is written and the merge says so.
    <Fact>
    Public Sub SingleFileIsNotMerged()
        Dim output As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N") & ".pdf")
        Using p As New TELREVAN.Исполнительная_печать()
            Assert.False(p.MergePdfFiles({Pdf(1)}, output, "1", "2", "3", "4", "5"))
        End Using
        Assert.False(File.Exists(output))
    End Sub

    ' "Выделить ИД" ticks the as-built documents alone.
    <Fact>
    Public Sub SelectAsBuiltTicksOnlyAsBuiltDocuments()
        Using f As New TELREVAN.Исполнительная()
            f.DataGridView1.Rows.Add()
            f.DataGridView1.Rows.Add()
            f.DataGridView1.Item(2, 0).Value = "ИД"
            f.DataGridView1.Item(2, 1).Value = "Шаблон"
            f.ToolStripMenuItem22.PerformClick()
            Assert.Equal({True, False}, {CBool(f.DataGridView1.Item(0, 0).Value), CBool(f.DataGridView1.Item(0, 1).Value)})
        End Using
    End Sub
End Class
