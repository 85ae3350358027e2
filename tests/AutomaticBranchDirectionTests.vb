' "Автоматически" in the pole editor (Редактор_опоры, ДОБАВИТЬ) on a middle pole of a line
' drawn westward, 2023 and older (whose next span heads into the lower half): each branch drawn keeps
' at least π/4 from both spans and from the branches already on the pole, as the search allows.
Public Class AutomaticBranchDirectionTests
    <Theory>
    <InlineData(False, 1900, 300, 1812, 252, 1724, 204)>
    <InlineData(True, 880, 614, 800, 600, 740, 565)>
    Public Sub AutomaticBranchesKeepClearOfSpansAndBranch(older As Boolean, x0 As Double, y0 As Double, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(AutomaticBranchDirectionTests).Assembly.Location)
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
        MainWindowTests.WithPicks({x1 & "," & y1, x2 & "," & y2, ""}, Sub() If older Then main.RISOVANIE(main.Activdoc, New Double() {x0, y0, 0}, main.UGOL, "", main.starBlock) Else main.RISOVANIE2023(main.Activdoc, New Double() {x0, y0, 0}, main.UGOL, "", main.starBlock))
        main.DLINAPROLET(11) = 20
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = x1)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        ' The spans leave the pole towards both neighbours; each branch is read by its Параметр1.
        Dim zanyato As New List(Of Double) From {Math.Atan2(y0 - y1, x0 - x1), Math.Atan2(y2 - y1, x2 - x1)}
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripComboBox5.SelectedIndex = 1
            For n = 0 To 2
                ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick())
                Dim ugol = CDbl(main.Activdoc.HandleToObject(editor.DataGridView5(2, n).Value).GetDynamicBlockProperties()(1).Value)
                Assert.All(zanyato, Sub(z) Assert.InRange(Math.Abs(Math.IEEERemainder(ugol - z, 2 * Math.PI)), Math.PI / 4 - 0.000001, Math.PI))
                zanyato.Add(ugol)
            Next
        End Using
        main.Hide()
    End Sub
End Class
