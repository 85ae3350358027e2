Imports System.IO

Public Class RouteEditorEquipmentRuleTests
    ' Equipment by rule: "5. В начале и в конце" in an equipment column's menu opens the
    ' specification window for that column, and ДОБАВИТЬ puts the chosen street light on the first
    ' and last pole of the line only.
    <Fact>
    Public Sub EndsRuleAddsLightToFirstAndLastPole()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorEquipmentRuleTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LE1" : main.ПрефОоры.Text = "E-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", "180,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        f.ToolStripButton20.PerformClick()
        f.ToolStripComboBox1.SelectedIndex = 0
        Dim right As New DataGridViewCellMouseEventArgs(33, 1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        GetType(DataGridView).GetMethod("OnCellMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {right})
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       Dim okno = Application.OpenForms.OfType(Of TELREVAN.Редактор_спецификация).FirstOrDefault()
                                       If okno Is Nothing Then Exit Sub
                                       timer.Stop()
                                       For b = 0 To okno.DataGridView1.RowCount - 1 Step 10
                                           okno.DataGridView1(2, b + 3).Value = "Светильник"
                                       Next
                                       ProfilesTests.Answering(Sub() okno.Button5.PerformClick())
                                   End Sub
            timer.Start()
            f.ToolStripMenuItem37.PerformClick()
        End Using
        Dim svet = Enumerable.Range(0, 4).Select(Function(r) CStr(f.DataGridView1(21, r).Value).Contains("4]Светильник")).ToArray()
        Assert.Equal({True, False, False, True}, svet)
        f.Hide()
        main.Hide()
    End Sub

    ' The ends rule when no pole qualifies (only a branch row ticked) marks no pole at all.
    <Fact>
    Public Sub EndsRuleWithNoQualifyingPoleMarksNone()
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.DataGridView1.Rows.Clear()
        f.ComboBox1.Items.Clear()
        f.ComboBox1.Items.AddRange({"!Все", "ВЛ-1"})
        f.ComboBox1.Text = "ВЛ-1"
        f.DataGridView1.Rows.Add()
        Dim r = f.DataGridView1.Rows.Add()
        f.DataGridView1(1, r).Value = True
        f.DataGridView1(2, r).Value = "Отв. №"
        f.stroka1 = 33
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       Dim okno = Application.OpenForms.OfType(Of TELREVAN.Редактор_спецификация).FirstOrDefault()
                                       If okno Is Nothing Then Exit Sub
                                       timer.Stop()
                                       ProfilesTests.Answering(Sub() okno.Button5.PerformClick())
                                   End Sub
            timer.Start()
            f.ToolStripMenuItem37.PerformClick()
        End Using
        Assert.False(CBool(f.DataGridView1(33, 0).Value))
        f.DataGridView1.Rows.Clear()
    End Sub
End Class
