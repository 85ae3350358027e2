' The express panel's "Ведомость опор №4 в Word" (Линия > Ведомости > Ведомость опор) names
' above its table the columns it fills: pole number, post, embedded part, X, Y, span, bracket, lamp,
' lamp count, phase, grounding; the line's poles follow with their post, coordinates and spans.
Public Class StatementPoles4Tests
    <Fact>
    Public Sub HeadingNamesTheColumnsFilled()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(StatementPoles4Tests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        ' The template is taken from the project folder (put) before the program's own Файлы.
        main.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
        main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"110,20", "210,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_ved4_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L"
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                dialog.DialogResult = DialogResult.Yes
                                            Else
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            panel.ToolStripMenuItem69.PerformClick()
        End Using
        panel.Close()
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Dim body = d.MainDocumentPart.Document.Body
            Assert.Equal("Ведомость опор (графы: № опоры, стойка, закладная, X, Y, пролёт, кронштейн, светильник, кол-во светильников, фаза, заземление)", body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Paragraph)().First().InnerText)
            Dim rows = body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).Take(6).ToArray()).ToArray()
            Assert.Equal({"5", "СВ95-3", "", "20,00", "10,00", "100,00"}, rows(1))
        End Using
    End Sub
End Class
