Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

' J15: the contents list (Содержание) of a project set, run on the program's own default forms over
' a project folder of Word documents made here.
Public Class PrintingTests
    Private ReadOnly project As String = Path.Combine(Path.GetTempPath(), "telrevan_set_" & Guid.NewGuid().ToString("N"))

    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Form40).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    ' A Word document of the project: keyword (template kind), name and code, and one page of text.
    Private Sub Документ(file As String, keyword As String, name As String, code As String)
        Using d = WordprocessingDocument.Create(Path.Combine(project, file), DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Paragraph(New W.Run(New W.Text(name)))))
            d.PackageProperties.Keywords = keyword
            d.PackageProperties.Description = name
            d.PackageProperties.Category = code
        End Using
    End Sub

    Public Sub New()
        Directory.CreateDirectory(project)
        Документ("01 Записка.docx", "Записка", "Пояснительная записка", "ТЛ-01.ПЗ")
        Документ("02 Содержание.docx", "Содержание", "Содержание", "ТЛ-01.С")
        Документ("03 Черновик.docx", "", "Черновик", "")
        Dim f10 As TELREVAN.Form10 = Форма("Form10")
        f10.put = project
    End Sub

    ' Contents: each template document gives a row of designation, name and note; the others are
    ' named in the warning.
    <Fact>
    Public Sub ContentsListTemplatesAndWarnsOfOthers()
        Dim s As TELREVAN.Содержание = Форма("Содержание")
        s.ToolStripButton1.PerformClick()
        Assert.Equal(2, s.DataGridView2.RowCount)
        Assert.Equal("ТЛ-01.С ", s.DataGridView2.Item(0, 1).Value)
        Assert.Equal("Содержание", s.DataGridView2.Item(1, 1).Value)
        Dim warn As TELREVAN.Предупреждение = Форма("Предупреждение")
        Assert.Contains("03 Черновик.docx", warn.RichTextBox1.Text)
    End Sub
End Class
