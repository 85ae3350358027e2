' The dismantled equipment sheet. "4. Ведомость демонтажа ВЛ" of the "ДОБАВИТЬ документ" menu forms
' it from its own template under the name the document list gives it, so that its editor (VIBORdoc 4)
' opens with it; ЗАПОЛНИТЬ lists each wire of the ticked line's dismantled poles (state "2").
Public Class AsBuiltDemolitionTests
    <Fact>
    Public Sub FillListsEveryWireOfDismantledPoles()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltDemolitionTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim a As String() = Enumerable.Repeat("", 21).ToArray
        a(0) = "СИП-2 3х35+1х54,6" : a(1) = "{\LN-1}\PА1" : a(2) = "ВЛИ 0,4кВ СИП" : a(9) = "0" : a(18) = "ТК-9" : a(19) = "2"
        Dim d As String() = Enumerable.Repeat("0", 24).ToArray
        d(0) = "100" : d(23) = "1. Основной"
        Dim dwg As String = Path.Combine(project, "Линия.dwg")
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "A1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf)))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(bin, "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        ' The program looks up its templates beside the running program (here the test runner).
        Dim name As String = "Ведомость демонтированного оборудования ВЛ.docx"
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", name)
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        File.Copy(Path.Combine(bin, "Файлы", name), template, True)
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        Using user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.progIDstr = "AutoCAD.Application"
            f.MASHTAB = 1
            f.put = project
            f.ZAPOLNITPROEKT()
            f.ToolStripMenuItem40.PerformClick()
            File.Delete(template)
            Assert.Equal("00_" & name, f.DataGridView1(1, 0).Value)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            Assert.Equal(4, f.VIBORdoc)
            f.DataGridView5.Rows.Clear()
            f.DataGridView5.Rows.Add(True, "VL1")
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "00_" & name), False)
            Dim rows = doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
            Assert.Equal({"СИП-2 3х35+1х54,6", "Трос ТК-9"}, rows.Skip(2).Select(Function(r) r(2)))
            ' The row added for the rope takes over the template's numbered first column.
            Assert.Equal({"1.", "2."}, doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Skip(2).Select(Function(r) AsBuiltWireSheetsTests.Номер(doc, r)))
        End Using
    End Sub
End Class
