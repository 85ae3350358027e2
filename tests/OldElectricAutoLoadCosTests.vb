Public Class OldElectricAutoLoadCosTests
    ' "Электрический расчет (старый)": with "Установить Cos φ" 0,9 ticked, the loads that
    ' "Автоматическое добавление нагрузки" puts on two spans with no load take that cos φ, as a typed
    ' load does, so РАСЧЕТ gives 10000/(√3·380·0,9) = 16,88 A at the far pole and 33,76 A at the first;
    ' the cos φ stayed empty and РАСЧЕТ stopped at "Заполни Cosφ у нагрузки!!!".
    <Fact>
    Public Sub AutoLoadTakesTheSetCosPhi()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(OldElectricAutoLoadCosTests).Assembly.Location)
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
        For Each prolet In {"30", "50"}
            f.ToolStripButton34.PerformClick()
            Dim okno = TELREVAN.My.MyProject.Forms.Пролет
            okno.TextBox1.Text = prolet : okno.ComboBox1.Text = "СИП-2 3х35+1х54,6"
            okno.ComboBox2.SelectedIndex = 0
            okno.Button2.PerformClick()
        Next
        f.CheckBox1.Checked = True : f.TextBox13.Text = "0,9"
        f.TextBox12.Text = "380"
        f.ToolStripButton27.PerformClick()
        Dim nagruzka = TELREVAN.My.MyProject.Forms.Нагрузка
        nagruzka.TextBox1.Text = "10"
        nagruzka.Button1.PerformClick()
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                            dialog.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
            answer.Start()
            f.Button1.PerformClick()
        End Using
        f.Hide()
        Assert.Equal({"0,9", "0,9"}, {1, 2}.Select(Function(i) CStr(f.DataGridView1(2, i).Value)).ToArray())
        Assert.Equal({"33,76", "16,88"}, {1, 2}.Select(Function(i) CStr(f.DataGridView1(11, i).Value)).ToArray())
    End Sub
End Class
