' A subscriber branch added from the pole editor (Редактор_опоры, ДОБАВИТЬ) to a 2023 pole
' with its end picked beyond the line's branch span (DLINAPROLET(11)): the branch is drawn as
' long as its row says, the span limit along the direction picked, as on the older pole.
Public Class PoleEditorBranchLengthTests
    <Fact>
    Public Sub PickedBranchBeyondLimitIsDrawnAtLimit()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(PoleEditorBranchLengthTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LB2" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks({"70,0", "140,0", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.DLINAPROLET(11) = 20
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 70)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            MainWindowTests.WithPicks({"70," & 30 * main.MASHTAB}, Sub() ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick()))
            Dim branch = main.Activdoc.HandleToObject(editor.DataGridView5(2, 0).Value)
            Assert.Equal({Format(20 * main.MASHTAB, "0.00"), Format(20 * main.MASHTAB, "0.00")}, {CStr(editor.DataGridView5(8, 0).Value), Format(CDbl(branch.GetDynamicBlockProperties()(0).Value), "0.00")})
        End Using
        main.Hide()
    End Sub

    ' "Автоматически" with the span limit switched off and a stored branch span of 0: the editor
    ' asks for the span and adds no branch, in place of a branch of no length, also when the pole
    ' already has a branch of that kind to copy.
    <Fact>
    Public Sub AutomaticBranchWithZeroSpanIsRefused()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(PoleEditorBranchLengthTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LB3" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks({"70,0", "140,0", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.ComboBox7.SelectedIndex = 0
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 70)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripComboBox5.SelectedIndex = 1
            Dim rows As New List(Of Integer)
            For Each dlina In {0, 20, 0}
                main.DLINAPROLET(11) = dlina
                ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick())
                rows.Add(editor.DataGridView5.RowCount)
            Next
            Assert.Equal({0, 1, 1}, rows)
        End Using
        main.DLINAPROLET(11) = 20
        main.Hide()
    End Sub
End Class
