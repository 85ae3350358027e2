Imports System.Reflection

' The print list (Печать) puts a drawing's sheet out as PDF: the frame of the shipped template,
' filled as the stamp editor fills it (code in attribute 5, sheet in 26), is found and plotted.
Public Class PrintingSheetPdfTests
    <Fact>
    Public Sub DrawingSheetOfTemplateFrameGoesToPdf()
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_print_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim drawing As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(PrintingSheetPdfTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg"))
        Dim frame As Integer = drawing.IndexOf("ENTITY" & vbTab & "F0")
        drawing = drawing.Substring(0, frame) & drawing.Substring(frame).Replace(vbTab & "ОБОЗНАЧЕНИЕ" & vbTab, vbTab & "ОБОЗНАЧЕНИЕ" & vbTab & "ТЛ-01.ЭС").Replace(vbTab & "ЛИСТ" & vbTab, vbTab & "ЛИСТ" & vbTab & "2")
        File.WriteAllText(Path.Combine(project, "01 План.dwg"), drawing)
        TELREVAN.My.MyProject.Forms.Form10.put = project
        Using f As New TELREVAN.Печать()
            f.Show()
            f.ToolStripButton1.PerformClick()
            f.DataGridView2.Item(2, 0).Value = "DWG To PDF"
            f.DataGridView2.Item(5, 0).Value = "Печать"
            f.ToolStripButton2.PerformClick()
        End Using
        Dim sheet As String = Directory.GetFiles(project, "01 План_л.2.pdf", SearchOption.AllDirectories).Single()
        Dim reader As New iTextSharp.text.pdf.PdfReader(sheet)
        Assert.Contains("ТЛ-01.ЭС", Text.Encoding.GetEncoding(1251).GetString(reader.GetPageContent(1)))
        reader.Close()
    End Sub

    ' A document of a kind whose first-page footer holds no signature table goes to a paper
    ' printer "without signatures" as it is: it is printed, its copies cell taking the default 1.
    <Fact>
    Public Sub DocumentWithoutFooterTablePrintsWithoutSignatures()
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_print_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(Path.Combine(project, "01 Письмо.docx"), DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            d.AddMainDocumentPart().Document = New DocumentFormat.OpenXml.Wordprocessing.Document(New DocumentFormat.OpenXml.Wordprocessing.Body(New DocumentFormat.OpenXml.Wordprocessing.Paragraph()))
            d.PackageProperties.Keywords = "Ведомость"
        End Using
        TELREVAN.My.MyProject.Forms.Form10.put = project
        Using f As New TELREVAN.Печать()
            f.Show()
            f.ToolStripButton1.PerformClick()
            f.DataGridView2.Item(2, 0).Value = "Ineo 280 (4et)"
            f.DataGridView2.Item(3, 0).Value = "Без подписей"
            f.DataGridView2.Item(5, 0).Value = "Печать"
            f.DataGridView2.CurrentCell = f.DataGridView2.Item(5, 0)
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(5, 0)})
            Assert.Equal("1", f.DataGridView2.Item(4, 0).Value)
        End Using
    End Sub
End Class

' The set assembly (Form40) shows no tool strip button whose click does nothing.
Public Class PrintingAssemblyToolbarTests
    <Fact>
    Public Sub EveryShownButtonActs()
        Dim key As Object = GetType(ToolStripItem).GetFields(BindingFlags.NonPublic Or BindingFlags.Static).First(Function(f) f.Name = "ClickEvent" Or f.Name = "EventClick").GetValue(Nothing)
        Using f As New TELREVAN.Form40()
            f.Show()
            For Each b In f.ToolStrip1.Items.OfType(Of ToolStripButton).Where(Function(x) x.Available And x.Text <> "")
                Dim events = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(b), System.ComponentModel.EventHandlerList)
                Assert.True(events(key).GetInvocationList().Any(Function(d) d.Method.GetMethodBody().GetILAsByteArray().Length > 2), b.Text)
            Next
        End Using
    End Sub
End Class
