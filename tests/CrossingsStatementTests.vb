' The main window's "Ведомость пересечений (Word)" lists, under the line's heading, each
' crossing a pole keeps (attribute 14, the crossings window's fields joined by "*"), its fields in
' the columns that the statement's template heads with their names.
Public Class CrossingsStatementTests
    <Fact>
    Public Sub CrossingFieldsStandUnderTheirHeadings()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(CrossingsStatementTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
        main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"55,20", "125,20", "205,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        ' A road under the span of pole T-6: number, kind, properties, material, thickness, distance,
        ' width, height, height reserve, extra reserve, reserve to other wires.
        For Each e As Object In CType(main.Activdoc.ModelSpace, IEnumerable)
            If e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 55 Then e.GetAttributes()(14).TextString = "1*Автодорога*Асфальт*Бетон*0,3*12*8*4,5*7*1*3"
        Next
        main.ComboBox6.Items.Clear()
        main.ComboBox6.Items.Add("L")
        main.ComboBox6.SelectedItem = "L"
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_per_" & Guid.NewGuid().ToString("N") & ".docx")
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
            main.ToolStripMenuItem18.PerformClick()
        End Using
        main.Hide()
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Dim rows = d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).ToArray()).ToArray()
            Assert.Equal({"№ опоры", "Номер препятствия", "Вид препятствия", "Толщина", "Расстояние до препятствия", "Пролет, м", "Запас по высоте", "Высота препятствия", "Доп. запас по высоте"}, rows(0))
            Assert.Equal({"6", "1", "Автодорога", "0,3", "12", "70,00", "7", "4,5", "1"}, rows.Last())
        End Using
    End Sub
End Class
