' "Ведомость расстановки опор и фундаментов": a fitting that a pole carries twice is written
' once in the pole's row, with its count.
Public Class ExpressPanelPoleStatementFittingTests
    <Fact>
    Public Sub StatementTotalsAFittingFoundTwice()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelPoleStatementFittingTests).Assembly.Location)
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
        ' The first pole carries its anchor clamp twice (attribute 7: post, then fitting*count*unit).
        For i = 0 To main.Activdoc.ModelSpace.Count - 1
            Dim e As Object = main.Activdoc.ModelSpace.Item(i)
            If e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 0 Then
                e.GetAttributes()(7).TextString = "СВ95-3*НИЛЕД*1*шт.*SO 158 НИЛЕД*1*шт.*SO 158 НИЛЕД*1*шт."
            End If
        Next
        Dim saved = Path.Combine(Path.GetTempPath(), "telrevan_found_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim statement = TELREVAN.My.MyProject.Forms.Освещение_ведомость
        Dim ticked = False
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If okno.GetType().Name = "MessageBoxForm" Then okno.DialogResult = DialogResult.Yes
                                       If okno.GetType().Name <> "DialogForm" Then Continue For
                                       ' The save dialog: the file name typed in its box, then its button.
                                       Dim q As New Queue(Of Control)({okno})
                                       Do While q.Count > 0
                                           Dim c = q.Dequeue()
                                           If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = saved
                                           For Each d As Control In c.Controls : q.Enqueue(d) : Next
                                       Loop
                                       CType(okno.AcceptButton, Button).PerformClick()
                                   Next
                                   If ticked OrElse Not statement.Visible Then Exit Sub
                                   ticked = True
                                   For Each r As DataGridViewRow In statement.DataGridView1.Rows
                                       If r.Cells(0).Value = "SO 158 НИЛЕД" Then r.Cells(4).Value = True
                                   Next
                                   statement.BeginInvoke(Sub() statement.ToolStripButton9.PerformClick())
                               End Sub
        otvet.Start()
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "F1"
        panel.ToolStripMenuItem56.PerformClick()
        otvet.Stop()
        panel.Close()
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(saved, False)
            Dim row = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).
                Select(Function(r) r.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText).ToArray).
                First(Function(c) c(0) = "1")
            Assert.Equal("SO 158 НИЛЕД - 2шт.", row(5))
        End Using
    End Sub
End Class
