' The main window's "Ведомости" in Word on a drawn line of two poles: "Ведомость опор №3" lists poles
' whose post is outside the concrete category; "Ведомость опор №2", "Ведомость координат" and
' "Ведомость оборудования" tell the user when the chosen file can't be written, and "Ведомость
' опор №3" when its template's table can't be filled.
Public Class MainWindowWordStatementsTests
    ' Starts the program and draws line L (poles T-5, T-6), once.
    Private Shared Sub Линия()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(MainWindowWordStatementsTests).Assembly.Location)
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
        Dim messages As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                messages.Add(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
                                                dialog.DialogResult = DialogResult.Yes
                                            ElseIf TypeOf dialog Is TELREVAN.Ведомость_оборудования Then
                                                dialog.AcceptButton.PerformClick()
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

    <Fact>
    Public Sub PoleStatement3ListsPostsOutsideConcreteCategory()
        Линия()
        ' The catalogue's post СВ95-3 in a category other than "Железобетонные элементы".
        TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView4(10, 0).Value = "Металлические элементы"
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_ved3_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim messages = Ведомость(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem86, file)
        Assert.Contains("Ведомость опор СФОРМИРОВАНА и открыта!!!", messages)
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Dim cells = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Last().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).ToArray()
            Assert.Equal("5, 6|Концевая|А1|шт.|2|СВ95-3|СВ95-3|1|0|", String.Join("|", cells.Take(10)))
        End Using
    End Sub

    ' The chosen file exists and is held open elsewhere, so it can't be written.
    Private Shared Function ВедомостьВЗанятыйФайл(item As ToolStripMenuItem) As List(Of String)
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_busy_" & Guid.NewGuid().ToString("N") & ".docx")
        TELREVAN.My.MyProject.Forms.Form1.SaveFileDialog1.OverwritePrompt = False
        Using busy As New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Return Ведомость(item, file)
        End Using
    End Function

    <Fact>
    Public Sub PoleStatement2TellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem83)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    <Fact>
    Public Sub CoordinatesStatementTellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem22)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub

    ' The project folder's own template of the statement has a table of four columns, too few to fill.
    <Fact>
    Public Sub PoleStatement3TellsTableNotFilled()
        Линия()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        Dim put = main.put
        Dim papka = Path.Combine(Path.GetTempPath(), "telrevan_ved3_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(papka)
        File.Copy(Path.Combine(put, "Ведомость координат.docx"), Path.Combine(papka, "Ведомость опор №3.docx"))
        main.put = papka & Path.DirectorySeparatorChar
        Try
            Dim messages = Ведомость(main.ToolStripMenuItem86, Path.Combine(papka, "ведомость.docx"))
            Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
        Finally
            main.put = put
        End Try
    End Sub

    <Fact>
    Public Sub EquipmentStatementTellsFailedSave()
        Dim messages = ВедомостьВЗанятыйФайл(TELREVAN.My.MyProject.Forms.Form1.ToolStripMenuItem24)
        Assert.Contains(messages, Function(m) m.StartsWith("Не удалось СОХРАНИТЬ ведомость: "))
    End Sub
End Class
