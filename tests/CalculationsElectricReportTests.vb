Public Class CalculationsElectricReportTests
    ' "Электрический расчет (старый)": two spans added in the span window (30 m with 20 kW
    ' 3ф. cos 0,8, then 50 m with 10 kW cos 0,9) on СИП-2 3х35+1х54,6, 380 V, calculated and saved
    ' to Word. The report's first table takes the pole, the load, cos φ, the span to the pole (0,
    ' then 30), the wire, its R0, X0 and Iдоп, under those headings; the currents are
    ' 10000/(√3·380·0,9) = 16,88 A and 16,88 + 20000/(√3·380·0,8) = 54,87 A.
    <Fact>
    Public Sub SavedReportHeadsTheColumnsItWrites()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(CalculationsElectricReportTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        ' The older calculations come up from the tool strip's context menu.
        f.ToolStripMenuItem56.PerformClick()
        f.TabControl2.SelectedTab = f.TabPage1
        For Each prolet In {({"30", "20", "0,8"}), ({"50", "10", "0,9"})}
            f.ToolStripButton34.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пролет
            okno.TextBox1.Text = prolet(0) : okno.ComboBox1.Text = "СИП-2 3х35+1х54,6"
            okno.ComboBox2.SelectedIndex = 1 : okno.ComboBox3.SelectedIndex = 0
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
            Assert.Equal({"Опора", "Нагрузка, кВт", "cos φ", "Длина, м", "Марка", "R0, Ом/км", "X0, Ом/км", "Iдоп, А"}, tables(0)(0))
            Assert.Equal({"2", "10 (3ф.)", "0,9", "30,00", "СИП-2 3х35+1х54,6", "0,868", "0,0802", "160,0"}, tables(0)(2))
            Assert.Equal({({"Участок", "Ток, А"}), ({"1 - 1", "54,87"}), ({"1 - 2", "16,88"})}, tables(1))
            ' The conductor's section is the catalogue wire's Sжилы (3х35: 35 mm²).
            Assert.Contains("сечение токоведущей жилы: 35", d.MainDocumentPart.Document.Body.InnerText)
        End Using
    End Sub

    ' "Электрический расчет (старый)": a starting Iкз typed as "Iн=0", with "ПРОДОЛЖИТЬ???"
    ' answered Yes, takes the system's impedance as 0 Ом, so the far pole's short-circuit current is
    ' the line's own, 380/(√3·0,03·|0,868+j0,0802|)/1000 = 8,39 кА; it was 0,00 (Kt = 380/0).
    <Fact>
    Public Sub ZeroStartingShortCircuitLeavesTheLineImpedance()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Form2 = Nothing
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(CalculationsElectricReportTests).Assembly.Location), "База")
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
        For Each prolet In {({"30", "20", "0,8"}), ({"50", "10", "0,9"})}
            f.ToolStripButton34.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пролет
            okno.TextBox1.Text = prolet(0) : okno.ComboBox1.Text = "СИП-2 3х35+1х54,6"
            okno.ComboBox2.SelectedIndex = 1 : okno.ComboBox3.SelectedIndex = 0
            okno.TextBox2.Text = prolet(1) : okno.TextBox3.Text = prolet(2)
            okno.Button2.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1(0, f.DataGridView1.RowCount - 1)
        Next
        f.TextBox12.Text = "380"
        f.DataGridView1(12, 0).Value = "Iн=0"
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                            dialog.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            f.Button1.PerformClick()
        End Using
        Dim tok = CStr(f.DataGridView1(12, 2).Value)
        TELREVAN.My.MyProject.Forms.Form2 = Nothing
        Assert.Equal("8,39", tok)
    End Sub

    ' "Электрический расчет (старый)" saved to Word with a span of no load (20 m) between two
    ' loaded spans (30 m with 20 kW, 50 m with 10 kW): the loads table lists poles 1 and 3; the
    ' rows after the unloaded span were lost.
    <Fact>
    Public Sub UnloadedSpanKeepsTheFollowingLoads()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MyProject.Forms.Form2 = Nothing
        Dim papka = Path.GetDirectoryName(GetType(CalculationsElectricReportTests).Assembly.Location)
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
        For Each prolet In {({"30", "20", "0,8", "1"}), ({"20", "", "", "0"}), ({"50", "10", "0,9", "1"})}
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
        TELREVAN.My.MyProject.Forms.Form2 = Nothing
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Dim nagruzki = d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Skip(1).Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).ToArray()).ToArray()
            Assert.Equal({"1", "3"}, nagruzki.Select(Function(r) r(0)).ToArray())
        End Using
    End Sub
End Class
