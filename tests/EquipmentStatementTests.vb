' The express panel's "Ведомость оборудования в Word" lists, per kind the user ticks in
' its dialog, the poles that carry it: from a pole's equipment entries "n]" (attribute 9) and from
' the digits of its catalogue row's "Оборудование" column.
Public Class EquipmentStatementTests
    ' Draws a line L of four poles (5 to 8), forms the statement with the kinds ticked and returns
    ' its table's rows.
    Private Shared Function Statement(kinds As String(), attribute9 As String, catalogueP1 As String) As String()()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(EquipmentStatementTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        ' The catalogue row of pole grade П1, column "Оборудование", as loaded at the start.
        For Each r As DataGridViewRow In TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3.Rows
            If r.Cells(1).Value = "П1" Then r.Cells(22).Value = catalogueP1
        Next
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        ' The template is taken from the project folder (put) before the program's own Файлы.
        main.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
        main.TextBox1.Text = "L" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"55,20", "125,20", "205,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        ' Equipment put on pole T-5 as the route editor's equipment picker writes it.
        For Each e As Object In CType(main.Activdoc.ModelSpace, IEnumerable)
            If e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 10 Then e.GetAttributes()(9).TextString = attribute9
        Next
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_ved_" & Guid.NewGuid().ToString("N") & ".docx")
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L"
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                dialog.DialogResult = DialogResult.Yes
                                            ElseIf TypeOf dialog Is TELREVAN.Ведомость_оборудования Then
                                                Dim list = CType(dialog, TELREVAN.Ведомость_оборудования).CheckedListBox1
                                                For i = 0 To list.Items.Count - 1
                                                    list.SetItemChecked(i, kinds.Contains(list.Items(i)))
                                                Next
                                                dialog.AcceptButton.PerformClick()
                                            Else
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            panel.ToolStripMenuItem54.PerformClick()
        End Using
        panel.Close()
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(file, False)
            Return d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Skip(1).Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Select(Function(c) c.InnerText).ToArray()).ToArray()
        End Using
    End Function

    ' The kind ticked in the dialog (Светильник, entries "4]") is listed with its pole, the kinds
    ' left unticked are not.
    <Fact>
    Public Sub TickedKindListsItsPoles()
        Assert.Equal({({"", "L", "", ""}), ({"1", "Светильник", "5", "1"})}, Statement({"Светильник"}, "4]Светильник;1*Светильник уличный*1*шт.", ""))
    End Sub

    ' The catalogue's pole rows (four of them) are read: digit 1 in the "Оборудование" column of
    ' grade П1 lists the line's П1 poles under kind 6 (Разъединитель).
    <Fact>
    Public Sub CatalogueEquipmentColumnIsRead()
        Assert.Equal({({"", "L", "", ""}), ({"1", "Разъединитель", "6; 7", "2"})}, Statement({"Разъединитель"}, "0", "1"))
    End Sub
End Class
