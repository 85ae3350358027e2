' Subscriber branches added from the pole editor (Редактор_опоры, ДОБАВИТЬ) to a 2023 pole:
' the phase chosen in the kind list is the one the branch's record and specification take, and
' the editor opened again on the pole lists each branch as it showed it just after drawing it.
Public Class PoleEditorBranchPhaseTests
    ' Line LB3 of 2023 poles at 0 / 70 / 140; the editor opened on the pole at 70 adds a branch of
    ' each kind given (the list's index), to the point given; returns the pole.
    Private Shared Function Vetvi(main As TELREVAN.Form1, vidy As Integer(), tochki As String(), ByRef stroki As String()) As Object
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(PoleEditorBranchPhaseTests).Assembly.Location)
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LB3" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        ' As "Нарисовать ВЛ": no pole remembered from the last test's drawing to copy.
        Array.Clear(main.MassivPAM99, 0, main.MassivPAM99.Length)
        MainWindowTests.WithPicks({"70,0", "140,0", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.DLINAPROLET(11) = 20
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 70)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            For i = 0 To vidy.Length - 1
                editor.ToolStripComboBox4.SelectedIndex = vidy(i)
                MainWindowTests.WithPicks({tochki(i)}, Sub() ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick()))
            Next
            stroki = Ryady(editor)
        End Using
        Return pole
    End Function

    ' Each branch row's handle, phase, number, P, cos φ, length, pole brand, wire and main line.
    Private Shared Function Ryady(editor As TELREVAN.Редактор_опоры) As String()
        Return editor.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", {2, 1, 3, 6, 7, 8, 9, 11, 12}.Select(Function(c) CStr(r.Cells(c).Value)))).ToArray()
    End Function

    Private Shared Function Start() As TELREVAN.Form1
        Dim papka = IO.Path.GetDirectoryName(GetType(PoleEditorBranchPhaseTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim pervonach As New TELREVAN.Первоначальная()
        pervonach.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        Return main
    End Function

    <Fact>
    Public Sub ChosenPhaseIsWritten()
        Dim main = Start()
        Dim stroki As String() = Nothing
        Vetvi(main, {2}, {"70,15"}, stroki)
        main.InfoBLOCK2023(main.Activdoc.HandleToObject(stroki(0).Split("|"c)(0)), 200)
        Assert.Equal("5 (1ф.№2);1", main.masBLOCK2023(200, 14))
        Assert.StartsWith("1ф*5 (1ф.№2);1*", main.masBLOCK2023(200, 40))
        main.Hide()
    End Sub

    <Fact>
    Public Sub ReopenedEditorListsBranchesFromTheirRecords()
        Dim main = Start()
        Dim stroki As String() = Nothing
        Dim pole = Vetvi(main, {3, 0}, {"70,15", "80,-10"}, stroki)
        main.Activdoc.PickfirstSelectionSet.Clear()
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            Assert.Equal(2, stroki.Length)
            Assert.Equal(stroki, Ryady(editor))
        End Using
        main.Hide()
    End Sub
End Class
