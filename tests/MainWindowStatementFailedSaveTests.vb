' The main window's statements on a drawn line of two poles tell the user when the chosen file
' can't be written.
Public Class MainWindowStatementFailedSaveTests
    ' Starts the program and draws line L (poles T-5, T-6), once.
    Private Shared Sub Линия()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(MainWindowStatementFailedSaveTests).Assembly.Location)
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
            main.ComboBox6.Text = "L"
            main.Namelinii = "L"
        End If
    End Sub

    ' Runs the menu item on line L, saving to file, and returns the messages shown.
    Private Shared Function Ведомость(item As ToolStripMenuItem, file As String) As List(Of String)
        Линия()
        TELREVAN.My.MyProject.Forms.Form1.SaveFileDialog1.OverwritePrompt = False
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.Yes
                                            ElseIf dialog.Controls.OfType(Of ComboBox).Any(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown) Then
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            item.PerformClick()
        End Using
        Return messages
    End Function

    ' A drawing statement saved into a folder where no file can be made (/proc).
    Private Shared Function ВедомостьВНедоступнуюПапку(item As ToolStripMenuItem) As List(Of String)
        Return Ведомость(item, "/proc/telrevan_" & Guid.NewGuid().ToString("N") & ".dwg")
    End Function

    <Fact>
    Public Sub PicketCoordinatesStatementTellsFailedSave()
        ' The chosen file exists and is held open elsewhere, so it can't be written.
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim messages As List(Of String)
        Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            messages = Ведомость(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem43, file)
        End Using
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub DrawingCoordinatesStatementTellsFailedSave()
        Dim messages = ВедомостьВНедоступнуюПапку(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem23)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub DrawingCoordinatesStatement2TellsFailedSave()
        Dim messages = ВедомостьВНедоступнуюПапку(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem44)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub DrawingPoleStatement2TellsFailedSave()
        Dim messages = ВедомостьВНедоступнуюПапку(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem45)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub
End Class
