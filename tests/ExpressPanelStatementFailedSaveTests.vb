' The express panel's statements in Word tell the user when the chosen file can't be written:
' "Ведомость координат" with pickets, "Ведомость оборудования", "Ведомость координат" by polyline
' and "Ведомость опор №4".
Public Class ExpressPanelStatementFailedSaveTests
    ' Starts the program and draws line L (poles T-5, T-6), once.
    Private Shared Sub Линия()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelStatementFailedSaveTests).Assembly.Location)
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        If main.Activdoc Is Nothing Then
            TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
            Dim start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.progIDstr = "AutoCAD.Application"
            main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
            main.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
            main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
            main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
            main.UGOL = 1000 : main.RIS = 0
            MainWindowTests.WithPicks({"110,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        End If
    End Sub

    ' Runs the panel's menu item on line L, saving to a file held open elsewhere, and returns the
    ' messages shown.
    Private Shared Function ВедомостьВЗанятыйФайл(item As Func(Of TELREVAN.Экспресс_панель, ToolStripMenuItem)) As List(Of String)
        Линия()
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L"
        panel.SaveFileDialog1.OverwritePrompt = False
        Dim messages As New List(Of String)
        Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Using answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub()
                                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                If dialog.GetType().Name = "MessageBoxForm" Then
                                                    messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                    dialog.DialogResult = DialogResult.Yes
                                                ElseIf dialog.Controls.OfType(Of ComboBox).Any(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown) Then
                                                    dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                    dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                                ElseIf dialog.AcceptButton IsNot Nothing Then
                                                    dialog.AcceptButton.PerformClick()
                                                End If
                                            Next
                                        End Sub
                answer.Start()
                item(panel).PerformClick()
            End Using
        End Using
        Return messages
    End Function

    <Fact>
    Public Sub PicketCoordinatesStatementTellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(Function(p) p.ToolStripMenuItem50)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub EquipmentStatementTellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(Function(p) p.ToolStripMenuItem54)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub PolylineCoordinatesStatementTellsFailedSave()
        Линия()
        Dim parcel = TELREVAN.My.MyProject.Forms.Form1.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 30, 0, 30, 40})
        Dim messages As List(Of String) = Nothing
        MainWindowTests.WithPicks({CStr(parcel.Handle)}, Sub() messages = ВедомостьВЗанятыйФайл(Function(p) p.ToolStripMenuItem66))
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub PoleStatement4TellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(Function(p) p.ToolStripMenuItem69)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub
End Class
