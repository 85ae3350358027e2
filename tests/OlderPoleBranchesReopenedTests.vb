' The pole editor (Редактор_опоры) opened again on an older pole (Блок_Опора_Нилед) lists the
' branches its XData "KVL_proekt" links, so a branch added then is numbered on and joins them.
Public Class OlderPoleBranchesReopenedTests
    <Fact>
    Public Sub ReopenedEditorKeepsEarlierBranch()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(OlderPoleBranchesReopenedTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 100)
        Dim rows As New List(Of String)
        For Each tochka In {"100,15", "110,-15"}
            main.Activdoc.PickfirstSelectionSet.Clear()
            main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
            Using editor As New TELREVAN.Редактор_опоры()
                editor.Show()
                MainWindowTests.WithPicks({tochka}, Sub() ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick()))
                rows = editor.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value) & "|" & CStr(r.Cells(3).Value) & "|" & CStr(r.Cells(8).Value)).ToList()
            End Using
        Next
        Dim kod As Object = Nothing, dannye As Object = Nothing
        pole.GetXData("KVL_proekt", kod, dannye)
        Assert.Equal({"2-1|15,00", "2-2|18,03"}, rows.Select(Function(r) r.Substring(r.IndexOf("|") + 1)).ToArray())
        Assert.Equal(String.Join("^", rows.Select(Function(r) r.Split("|"c)(0))), CStr(dannye(3)))
        main.Hide()
    End Sub
End Class
