Public Class ElectricReportBranchTests
    ' "Электрический расчет (старый)" saved to Word with a branch (its pole "1-1", 20 m, 5 kW) added
    ' to two main-line spans (30 m with 20 kW, 50 m with 10 kW): the currents table and the
    ' voltage-loss table take a row for each main-line span though the branch's row comes first;
    ' both were left empty.
    <Fact>
    Public Sub SpanAfterABranchKeepsItsRows()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ElectricReportBranchTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        f.ToolStripMenuItem56.PerformClick()
        f.TabControl2.SelectedTab = f.TabPage1
        For Each prolet In {({"30", "20", "0,8", "1"}), ({"20", "5", "0,9", "2"}), ({"50", "10", "0,9", "1"})}
            f.ToolStripButton34.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пролет
            okno.TextBox1.Text = prolet(0) : okno.ComboBox1.Text = "СИП-2 3х35+1х54,6"
            okno.ComboBox2.SelectedIndex = CInt(prolet(3)) : okno.ComboBox3.SelectedIndex = 0
            okno.TextBox2.Text = prolet(1) : okno.TextBox3.Text = prolet(2)
            okno.Button2.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1(0, f.DataGridView1.RowCount - 1)
        Next
        f.TextBox12.Text = "380"
        f.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_el_" & Guid.NewGuid().ToString("N") & ".docx")
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                dialog.DialogResult = DialogResult.Yes
                                            Else
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            f.Button1.PerformClick()
            f.ToolStripButton32.PerformClick()
        End Using
        f.Hide()
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Dim tables = d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().Select(Function(t) t.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).ToArray()).ToArray()).ToArray()
            ' The branch's row comes first in the grid and the main line's poles 1 and 2 follow.
            Assert.Equal({"1-1", "1", "2"}, tables(0).Skip(1).Select(Function(r) r(0)).ToArray())
            Assert.Equal(3, tables(1).Length)
            Assert.Equal({"1 - 2", "16,88"}, tables(1)(2))
            Assert.Equal(3, tables(2).Length)
            Assert.Equal("1 - 2", tables(2)(2)(0))
        End Using
    End Sub
End Class
