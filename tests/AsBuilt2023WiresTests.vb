' The equipment sheet of a line the program draws with the 2023 pole. Such a pole keeps its
' wires in its record (its attribute 0 may hold the type label), so ЗАПОЛНИТЬ sums the record's wire
' over the spans of the ticked line.
Public Class AsBuilt2023WiresTests
    <Fact>
    Public Sub EquipmentSheetSumsWiresOf2023Poles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim bin = Path.GetDirectoryName(GetType(AsBuilt2023WiresTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(bin, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(bin, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks({"55,20", "125,20", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_ab_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        ' The program looks up its templates beside the running program (here the test runner).
        Dim name As String = "Ведомость оборудования ВЛ.docx"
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
            f.ToolStripMenuItem37.PerformClick()
            File.Delete(template)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            f.DataGridView5.Rows.Clear()
            f.DataGridView5.Rows.Add(True, "L7")
            f.ToolStripButton7.PerformClick()
            f.WordDocPAM.Save()
            f.MSWordPAM.Quit()
        End Using
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(project, "00_" & name), False)
            Dim rows = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).ToList
            Assert.Equal(3, rows.Count)
            Assert.Equal({"СИП-2 3х35+1х54,6", "—", "115,0"}, rows(2).Skip(2).Take(3))
        End Using
    End Sub
End Class
