Imports iTextSharp.text
Imports iTextSharp.text.pdf

' The as-built set's print step (Исполнительная_печать) glues the exported documents into one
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

    Private Shared Function Папка() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Private Shared Sub Docx(file As String, keywords As String)
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(file, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            d.AddMainDocumentPart().Document = New DocumentFormat.OpenXml.Wordprocessing.Document(New DocumentFormat.OpenXml.Wordprocessing.Body())
            d.PackageProperties.Keywords = keywords
        End Using
    End Sub

    Private Shared Function Файлы(dir As String) As String()
        Return Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    ' Forming the set ("СФОРМИРОВАТЬ"): each listed document becomes "NN name.docx", a copy of the
    ' template named in it, marked as as-built document NN, and the project list shows it; a
    ' document without a template is skipped and named to the user.
    <Fact>
    Public Sub ListFormsNumberedDocumentsFromTemplates()
        Dim kind As String = "Ведомость " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", kind & ".docx")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        Docx(template, "")
        Dim project As String = Папка()
        Try
            Dim ab As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
            ab.put = project
            Using list As New TELREVAN.Исполнительная_список(), user As New Ответчик(DialogResult.OK)
                list.Show()
                list.DataGridView1.Rows.Clear()
                For Each t In {kind & " ВЛ", "Протокол без шаблона", kind & " КЛ"}
                    list.DataGridView1.Rows.Add()
                    list.DataGridView1(1, list.DataGridView1.RowCount - 1).Value = t
                Next
                list.Button1.PerformClick()
            End Using
            Assert.Equal({"00_" & kind & " ВЛ.docx", "02_" & kind & " КЛ.docx"}, Файлы(project))
            Assert.Equal({"ИД", "ИД"}, ab.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value).ToArray)
            Assert.Equal({"02", kind & " КЛ"}, {ab.DataGridView1(5, 1).Value, ab.DataGridView1(6, 1).Value})
            Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "02_" & kind & " КЛ.docx"), False)
                Assert.Equal("Исполнительная документация №02", d.PackageProperties.Keywords)
            End Using
        Finally
            File.Delete(template)
        End Try
    End Sub

    ' The list window's first set, "Пример проекта" (the setting's default), names 31 documents: each
    ' has its template in Файлы, so СФОРМИРОВАТЬ forms all of them.
    <Fact>
    Public Sub DefaultSetFormsEveryDocument()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltTests).Assembly.Location)
        Dim dir As String = Path.Combine(Application.StartupPath, "Файлы")
        Directory.CreateDirectory(dir)
        Dim templates = Directory.GetFiles(Path.Combine(bin, "Файлы"), "*.docx").Select(Function(f) Path.Combine(dir, Path.GetFileName(f))).Where(Function(f) Not File.Exists(f)).ToList
        templates.ForEach(Sub(f) File.Copy(Path.Combine(bin, "Файлы", Path.GetFileName(f)), f))
        Dim project As String = Папка()
        Try
            Dim ab As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
            ab.put = project
            ab.ZAPOLNITPROEKT()
            Using list As New TELREVAN.Исполнительная_список(), user As New Ответчик(DialogResult.OK)
                list.Show()
                list.ToolStripComboBox1.SelectedIndex = 0
                list.Button1.PerformClick()
            End Using
            Assert.Equal(31, Файлы(project).Length)
            Assert.Contains("30_Акт скрытых работ.docx", Файлы(project))
        Finally
            TELREVAN.My.MyProject.Forms.Исполнительная.DataGridView1.Rows.Clear()
            templates.ForEach(Sub(f) File.Delete(f))
        End Try
    End Sub

    ' The file editor: a document moved up and applied takes the lower number; the files are renamed
    ' and the editor's buttons go away.
    <Fact>
    Public Sub FileEditorRenumbersFilesInListOrder()
        Dim project As String = Папка()
        Docx(Path.Combine(project, "00_Обложка.docx"), "Исполнительная документация №00")
        Docx(Path.Combine(project, "01_Акт.docx"), "Исполнительная документация №01")
        Using f As New TELREVAN.Исполнительная()
            f.put = project
            f.ZAPOLNITPROEKT()
            f.ToolStripButton45.PerformClick()
            f.DataGridView1.Rows(1).Cells(1).Selected = True
            f.ToolStripButton51.PerformClick()
            f.ToolStripButton52.PerformClick()
            Assert.Equal({"00_Акт.docx", "01_Обложка.docx"}, Файлы(project))
            Assert.Equal("00_Акт.docx", f.DataGridView1(1, 0).Value)
            Assert.False(f.ToolStripButton52.Available)
        End Using
    End Sub

    ' ПРОНУМЕРОВАТЬ: each ticked document's pages start after those of the one above it, also where
    ' one document is named as another plus "1".
    <Fact>
    Public Sub NumberingStartsEachDocumentAfterThePrevious()
        Dim project As String = Папка()
        Docx(Path.Combine(project, "Акт.docx"), "")
        Docx(Path.Combine(project, "Акт1.docx"), "")
        Using f As New TELREVAN.Исполнительная(), user As New Ответчик(DialogResult.Yes)
            f.put = project
            f.ZAPOLNITPROEKT()
            f.DataGridView1(0, 0).Value = True
            f.DataGridView1(0, 1).Value = True
            f.ToolStripTextBox1.Text = "3"
            f.ToolStripMenuItem18.PerformClick()
        End Using
        For Each n In {3, 4}
            Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, If(n = 3, "Акт.docx", "Акт1.docx")), False)
                Assert.Equal(n, d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.PageNumberType).Single.Start.Value)
            End Using
        Next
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
    ' ЗАПОЛНИТЬ: the pole list opened from the project list ("Открыть файл") gets its editor (Timer3);
    ' the ticked line's poles, read from the drawing of the running CAD, fill its table, and the
    ' document saved in Word holds them, with the type's name from the catalogue, under every heading
    ' but the remark. An older pole holds number and type in attribute 1; a pole the program draws now
    ' (Блок_ЛЭП_ПРО_Опора2023) holds the number in attribute 6, the type in 5.
    <Theory>
    <InlineData("Блок_Опора_Нилед", "|{\LN-7}\PА1")>
    <InlineData("Блок_ЛЭП_ПРО_Опора2023", "|||||А1|N-7")>
    Public Sub FillWritesPolesOfTickedLineIntoOpenedDocument(block As String, attributes As String)
        Dim rows = Заполнить(block, attributes)
        Assert.Equal({"1.", "VL1"}, rows(2).Take(2))
        Assert.Equal({"7", "Концевая", "СВ95-3", "А1"}, rows(3).Take(4))
        Assert.DoesNotContain("", rows(3).Take(rows(0).Length - 1))
    End Sub

    ' An older pole whose label has one line, its number alone, is still listed, with no type.
    <Fact>
    Public Sub FillListsPoleWhoseLabelHasOneLine()
        Assert.Equal({"7", ""}, Заполнить("Блок_Опора_Нилед", "|N-7")(3).Take(2))
    End Sub

    ' Runs ЗАПОЛНИТЬ on a drawing of one pole of line VL1 and returns the saved document's table rows.
    Private Shared Function Заполнить(block As String, attributes As String) As List(Of String())
        Dim project As String = Папка()
        Dim doc As String = Path.Combine(project, "05 Ведомость опор ВЛ.docx")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(AsBuiltTests).Assembly.Location), "Файлы", "Ведомость опор ВЛ.docx"), doc)
        Dim dwg As String = Path.Combine(project, "Линия.dwg")
        Dim texts As String() = attributes.Split("|"c)
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "A1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=" & block & vbLf &
            String.Concat(Enumerable.Range(0, 21).Select(Function(i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & If(i < texts.Length, texts(i), "") & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 24).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(AsBuiltTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Исполнительная(), user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.progIDstr = "AutoCAD.Application"
            f.put = project
            f.ZAPOLNITPROEKT()
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            Assert.Equal(2, f.VIBORdoc)
            f.DataGridView5.Rows.Add(True, "VL1")
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(doc, False)
            Return d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
        End Using
    End Function
End Class
