' The cable line's coordinate sheet ("8. Ведомость координат КЛ" of the "ДОБАВИТЬ документ"
' menu) is formed from its own template, whose table ЗАПОЛНИТЬ (VIBORdoc 23) fills from the fourth row
' with each section of the ticked cable line: its name and start point (Y, then X).
Public Class AsBuiltCableCoordinatesTests
    <Fact>
    Public Sub FillWritesSectionsOfTickedCableLine()
        Dim bin As String = Path.GetDirectoryName(GetType(AsBuiltCableCoordinatesTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        Dim a As String() = Enumerable.Repeat("", 21).ToArray
        a(0) = "Участок 1" : a(5) = "#"
        Dim d As String() = Enumerable.Repeat("0", 60).ToArray
        d(3) = "40" : d(8) = "1) Линия"
        Dim dwg As String = Path.Combine(project, "Кабель.dwg")
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & "ENTITY" & vbTab & "B1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=KL1" & vbTab & "Name=Кабельная линия" & vbTab & "InsertionPoint=10,20,0" & vbLf &
            String.Concat(a.Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(d.Select(Function(v, i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & v & vbLf)))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        ' The program looks up its templates beside the running program (here the test runner).
        Dim template As String = Path.Combine(Application.StartupPath, "Файлы", "Ведомость координат КЛ.docx")
        Directory.CreateDirectory(Path.GetDirectoryName(template))
        File.Copy(Path.Combine(bin, "Файлы", "Ведомость координат КЛ.docx"), template, True)
        Dim f As TELREVAN.Исполнительная = TELREVAN.My.MyProject.Forms.Исполнительная
        Using user As New Ответчик(DialogResult.Yes)
            f.Show()
            f.progIDstr = "AutoCAD.Application"
            f.put = project
            f.ToolStripMenuItem52.PerformClick()
            File.Delete(template)
            Assert.Equal("00_Ведомость координат КЛ.docx", f.DataGridView1(1, 0).Value)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            f.DataGridView50.Rows.Add(True, "KL1")
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "00_Ведомость координат КЛ.docx"), False)
            Dim rows = doc.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
            Assert.Equal(5, rows(0).Length)
            Assert.Equal({"", "KL1"}, rows(3).Take(2))
            Assert.Equal({"Участок 1", "20,00", "10,00"}, rows(4).Take(3))
        End Using
    End Sub
End Class
