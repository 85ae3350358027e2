Public Class ElectricReportSaveTests
    ' "Электрический расчет (старый)" of one span (30 m, 20 kW, СИП-2 3х35+1х54,6, 380 V) saved to
    ' Word under a file that is held open elsewhere, so it can't be written: the user is told.
    <Fact>
    Public Sub ReportTellsFailedSave()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ElectricReportSaveTests).Assembly.Location)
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
        f.ToolStripButton34.PerformClick()
        Dim okno = TELREVAN.My.MyProject.Forms.Пролет
        okno.TextBox1.Text = "30" : okno.ComboBox1.Text = "СИП-2 3х35+1х54,6"
        okno.ComboBox2.SelectedIndex = 1 : okno.ComboBox3.SelectedIndex = 0
        okno.TextBox2.Text = "20" : okno.TextBox3.Text = "0,8"
        okno.Button2.PerformClick()
        f.TextBox12.Text = "380"
        f.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
        f.SaveFileDialog1.OverwritePrompt = False
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim messages As New List(Of String)
        Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                If dialog.GetType().Name = "MessageBoxForm" Then
                                                    messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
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
        End Using
        f.Hide()
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ электрический расчет: "))
    End Sub
End Class
