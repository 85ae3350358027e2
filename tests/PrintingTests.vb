Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

' The contents list (Содержание) of a project set, run on the program's own default forms over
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

    ' Assembly (Form40): the ticked sheets (Word documents, each page of a PDF, each frame of a
    ' drawing) go to PDF through "DWG To PDF" and are glued into !Сборка.pdf; the user says Yes to
    ' printing and to gluing.
    <Fact>
    Public Sub ProjectSheetsAreAssembledIntoOnePdf()
        Dim sheet As New iTextSharp.text.Document()
        Using fs As New FileStream(Path.Combine(project, "04 Общие данные.pdf"), FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(sheet, fs)
            sheet.Open()
            sheet.Add(New iTextSharp.text.Paragraph("1"))
            sheet.NewPage()
            sheet.Add(New iTextSharp.text.Paragraph("2"))
            sheet.Close()
        End Using
        File.WriteAllText(Path.Combine(project, "05 План.dwg"), "TELREVAN CAD stand-in drawing" & vbLf & Рамка("1A0", "План трассы", "ТЛ-01.05", "1"))
        Dim f40 As TELREVAN.Form40 = Форма("Form40")
        f40.ZAPOLNIT()
        Assert.Equal({"Пояснительная записка", "Содержание", "04 Общие данные", "04 Общие данные", "План трассы"}, f40.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(3).Value).ToArray)
        Assert.Equal({"", "", "1", "2", "1"}, f40.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value).ToArray)
        Assert.Equal("ТЛ-01.05", f40.DataGridView1.Item(7, 4).Value)
        For Each r As DataGridViewRow In f40.DataGridView1.Rows
            r.Cells("CHECK").Value = True
        Next
        f40.DWGToPDFToolStripMenuItem2.PerformClick()
        Using New Ответчик(DialogResult.Yes)
            f40.ToolStripButton7.PerformClick()
        End Using
        Dim set1 As String = Directory.GetFiles(project, "!Сборка.pdf", SearchOption.AllDirectories).Single()
        Dim reader As New iTextSharp.text.pdf.PdfReader(set1)
        Assert.Equal(5, reader.NumberOfPages)
        reader.Close()
        reader = New iTextSharp.text.pdf.PdfReader(Path.Combine(Path.GetDirectoryName(set1), "05 План_л.1.pdf"))
        Assert.Contains("ТЛ-01.05", Text.Encoding.GetEncoding(1251).GetString(reader.GetPageContent(1)))
        reader.Close()
    End Sub

    ' Assembly opened again from the print hub ("Сборка PDF") after another project was opened there
    ' lists that project's sheets, not the ones of the project it was first opened on.
    <Fact>
    Public Sub AssemblyOpenedAgainListsProjectOpenedSince()
        Dim f10 As TELREVAN.Form10 = Форма("Form10")
        Dim f40 As TELREVAN.Form40 = Форма("Form40")
        f10.ToolStripButton2.PerformClick()
        Assert.Equal(2, f40.DataGridView1.RowCount)
        Dim other As String = project & "_2"
        Directory.CreateDirectory(other)
        File.Copy(Path.Combine(project, "01 Записка.docx"), Path.Combine(other, "07 Записка.docx"))
        f10.put = other
        f10.ToolStripButton2.PerformClick()
        Assert.Equal({"07 Записка.docx"}, f40.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value).ToArray)
    End Sub

    ' Title block: the frame picked in the CAD fills the stamp editor (Form10, "Штамп"); what the
    ' user types there goes back into the frame, the name and the code each into two attributes; the
    ' sheet count the user leaves stays.
    <Fact>
    Public Sub StampEditsPickedFrame()
        Dim doc As Object = Чертеж("1C0", "Старое", "ТЛ-01.06", "2")
        doc.HandleToObject("1C0").GetAttributes()(27).TextString = "3 12"
        Dim picks As String = Path.Combine(project, "picks.txt")
        File.WriteAllText(picks, "1C0")
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", picks)
        Try
            Dim f10 As TELREVAN.Form10 = Форма("Form10")
            f10.ToolStripButton5.PerformClick()
            Dim stamp As TELREVAN.Редактирование_штампа = Форма("Редактирование_штампа")
            Assert.Equal({"Старое", "ТЛ-01.06", "2"}, {stamp.TextBox39.Text, stamp.TextBox37.Text, stamp.TextBox1.Text})
            stamp.TextBox39.Text = "План трассы"
            stamp.ComboBox22.Text = "Иванов"
            Using New Ответчик(DialogResult.OK)
                stamp.ToolStripButton1.PerformClick()
            End Using
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
        End Try
        Dim a As Object = doc.HandleToObject("1C0").GetAttributes()
        Assert.Equal({"План трассы", "ТЛ-01.06", "Иванов", "План трассы", "ТЛ-01.06", "3 12"}, {a(0).TextString, a(5).TextString, a(7).TextString, a(28).TextString, a(29).TextString, a(27).TextString})
        doc.Close(False)
    End Sub

    ' Nothing picked: the editor is not opened and the error window says why.
    <Fact>
    Public Sub StampWithoutPickedFrameShowsError()
        Dim doc As Object = Чертеж("1C0", "", "", "")
        Dim picks As String = Path.Combine(project, "picks.txt")
        File.WriteAllText(picks, "")
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", picks)
        Try
            Dim f10 As TELREVAN.Form10 = Форма("Form10")
            f10.ToolStripButton5.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
        End Try
        Dim err As TELREVAN.Ошибка = Форма("Ошибка")
        Assert.Equal("Рамка не выбрана!!!", err.RichTextBox1.Text)
        doc.Close(False)
    End Sub

    ' A sheet drawing with one frame, opened in the CAD that the program finds running.
    Private Function Чертеж(handle As String, name As String, code As String, list As String) As Object
        Dim file As String = Path.Combine(project, "06 Лист.dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & Рамка(handle, name, code, list))
        Return TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
    End Function

    ' A frame block of the stand-in's drawing file: its 30 attributes (0 name, 5 code, 26 sheet)
    ' and its width and height.
    Friend Shared Function Рамка(handle As String, name As String, code As String, list As String) As String
        Dim a(29) As String
        a(0) = name : a(5) = code : a(26) = list
        Return "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Paper_Space" & vbTab & "Name=Рамка" & vbTab & "InsertionPoint=420,0,0" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            vbTab & "DYNPROP" & vbTab & "Ширина" & vbTab & "420" & vbLf & vbTab & "DYNPROP" & vbTab & "Формат" & vbTab & "А3" & vbLf &
            vbTab & "DYNPROP" & vbTab & "Высота" & vbTab & "297" & vbLf
    End Function
End Class

''' <summary>
''' The user at the program's message boxes: while it lives, each one that opens gets the answer.
''' </summary>
Friend Class Ответчик
    Implements IDisposable
    Private ReadOnly timer As New Timer With {.Interval = 100}

    Public Sub New(answer As DialogResult)
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name.Contains("MessageBox")).ToList
                                       f.DialogResult = answer
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
