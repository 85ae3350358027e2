' The as-built sheets that list a line's wires. A document added from the "ДОБАВИТЬ документ" menu
' is copied from its own template; ЗАПОЛНИТЬ reads the ticked line's poles from the drawing, and each
' pole's wire adds its span (PROVOD1), a dismantled pole's (state "2") kept out of these sheets.
Public Class AsBuiltWireSheetsTests
    Private Shared Function Опора(handle As String, number As String, span As String, state As String) As String
        Dim a As String() = Enumerable.Repeat("", 21).ToArray
        a(0) = "СИП-2 3х35+1х54,6" : a(1) = "{\L" & number & "}\PА1" : a(2) = "ВЛИ 0,4кВ СИП" : a(9) = "0" : a(19) = state
        Dim d As String() = Enumerable.Repeat("0", 24).ToArray
        d(0) = span : d(23) = "1. Основной"
        Return "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf))
    End Function

    ' The equipment sheet (VIBORdoc 1) writes the wire into its only table; the project passport
    ' (VIBORdoc 6) into its second, after the poles by type.
    <Theory>
    <InlineData(37, "00_Ведомость оборудования ВЛ.docx", 1)>
    <InlineData(41, "00_Паспорт проекта ВЛ.docx", 2)>
    Public Sub FillSumsWiresOfTickedLine(item As Integer, name As String, tables As Integer)
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltWireSheetsTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim dwg As String = Path.Combine(project, "Линия.dwg")
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & Опора("A1", "N-1", "100", "0") & Опора("A2", "N-2", "50", "2"))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(bin, "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        ' The program looks up its templates beside the running program (here the test runner).
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", name.Substring(3))
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        File.Copy(Path.Combine(bin, "Файлы", name.Substring(3)), template, True)
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        Using user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.progIDstr = "AutoCAD.Application"
            f.MASHTAB = 1
            f.put = project
            f.ZAPOLNITPROEKT()
            Dim menu As ToolStripMenuItem = If(item = 37, f.ToolStripMenuItem37, f.ToolStripMenuItem41)
            menu.PerformClick()
            File.Delete(template)
            Assert.Equal(name, f.DataGridView1(1, 0).Value)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            f.DataGridView5.Rows.Clear()
            f.DataGridView5.Rows.Add(True, "VL1")
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, name), False)
            Dim t = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table).ToList
            Assert.Equal(tables, t.Count)
            Dim rows = t.Last.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
            Assert.Equal(3, rows.Count)
            Assert.Contains("СИП-2 3х35+1х54,6", rows(2))
            Assert.Contains("100,0", rows(2))
            ' The sheet leaves its № to the numbered first column of its template; the passport writes its own.
            Assert.Equal("1.", Номер(d, t.Last.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).ElementAt(2)))
        End Using
    End Sub

    ''' <summary>The № that Word shows in a row's first cell: the number of its list ("%1." counted over
    ''' the list's paragraphs), if it is in one, before its text.</summary>
    Friend Shared Function Номер(d As DocumentFormat.OpenXml.Packaging.WordprocessingDocument, row As DocumentFormat.OpenXml.Wordprocessing.TableRow) As String
        Dim p = row.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Paragraph).First
        Dim Список = Function(x As DocumentFormat.OpenXml.Wordprocessing.Paragraph) If(x.ParagraphProperties?.NumberingProperties?.NumberingId?.Val?.Value, 0)
        If Список(p) = 0 Then Return p.InnerText
        Dim n = d.MainDocumentPart.NumberingDefinitionsPart.Numbering
        Dim a = n.Elements(Of DocumentFormat.OpenXml.Wordprocessing.NumberingInstance).First(Function(x) x.NumberID.Value = Список(p)).AbstractNumId.Val.Value
        Dim level = n.Elements(Of DocumentFormat.OpenXml.Wordprocessing.AbstractNum).First(Function(x) x.AbstractNumberId.Value = a).Elements(Of DocumentFormat.OpenXml.Wordprocessing.Level).First
        Dim place = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Paragraph).Where(Function(x) Список(x) = Список(p)).ToList.IndexOf(p)
        Return level.LevelText.Val.Value.Replace("%1", (place + 1).ToString) & p.InnerText
    End Function
End Class
