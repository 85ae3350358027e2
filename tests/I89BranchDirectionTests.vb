' J7, "Автоматически" in the pole editor (Редактор_опоры, ДОБАВИТЬ) on a middle 2023 pole of a line
' drawn westward: each branch drawn keeps at least π/4 from both spans and from the branch already
' on the pole, as the search allows.
Public Class I89BranchDirectionTests
    <Fact>
    Public Sub AutomaticBranchesKeepClearOfSpansAndBranch()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(I89BranchDirectionTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LB9" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        Array.Clear(main.MassivPAM99, 0, main.MassivPAM99.Length)
        MainWindowTests.WithPicks({"1812,252", "1724,204", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {1900, 300, 0}, main.UGOL, "", main.starBlock))
        main.DLINAPROLET(11) = 20
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 1812)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        ' The spans leave the pole at atan2(48, 88) and π on from it; each branch is read by its Параметр1.
        Dim zanyato As New List(Of Double) From {Math.Atan2(48, 88), Math.Atan2(48, 88) + Math.PI}
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripComboBox5.SelectedIndex = 1
            For n = 0 To 1
                ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick())
                Dim ugol = CDbl(main.Activdoc.HandleToObject(editor.DataGridView5(2, n).Value).GetDynamicBlockProperties()(1).Value)
                Assert.All(zanyato, Sub(z) Assert.InRange(Math.Abs(Math.IEEERemainder(ugol - z, 2 * Math.PI)), Math.PI / 4 - 0.000001, Math.PI))
                zanyato.Add(ugol)
            Next
        End Using
        main.Hide()
    End Sub
End Class
