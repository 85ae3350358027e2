' "Ведомость расстановки опор и фундаментов" tells the user when the chosen file can't be written.
Public Class LightingStatementFailedSaveTests
    <Fact>
    Public Sub PoleLayoutStatementTellsFailedSave()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LightingStatementFailedSaveTests).Assembly.Location)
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
        main.TextBox1.Text = "F1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        ' The chosen file exists and is held open elsewhere, so it can't be written.
        Dim busy = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim statement = TELREVAN.My.MyProject.Forms.Освещение_ведомость
        statement.SaveFileDialog1.OverwritePrompt = False
        Dim messages As New List(Of String)
        Dim ticked = False
        Using held As New FileStream(busy, FileMode.Create, FileAccess.ReadWrite, FileShare.None), otvet As New Timer With {.Interval = 300}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If okno.GetType().Name = "MessageBoxForm" Then
                                               messages.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                               okno.DialogResult = DialogResult.Yes
                                           End If
                                           If okno.GetType().Name <> "DialogForm" Then Continue For
                                           ' The save dialog: the file name typed in its box, then its button.
                                           Dim q As New Queue(Of Control)({okno})
                                           Do While q.Count > 0
                                               Dim c = q.Dequeue()
                                               If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = busy
                                               For Each d As Control In c.Controls : q.Enqueue(d) : Next
                                           Loop
                                           CType(okno.AcceptButton, Button).PerformClick()
                                       Next
                                       If ticked OrElse Not statement.Visible Then Exit Sub
                                       ticked = True
                                       statement.BeginInvoke(Sub()
                                                                 statement.ToolStripButton9.PerformClick()
                                                                 statement.Close()
                                                             End Sub)
                                   End Sub
            otvet.Start()
            Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
            panel.Show()
            panel.Namelinii = "F1"
            panel.ToolStripMenuItem56.PerformClick()
            panel.Close()
        End Using
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub
End Class
