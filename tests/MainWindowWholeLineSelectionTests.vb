' The main window's "Выбор" menu: "Все опоры" is ticked by a click, so "Выбрать линию" then
' selects every pole of the line, its subscriber branch ("Отв. №…") too; unticked, it leaves the branch out.
Public Class MainWindowWholeLineSelectionTests

    ' Runs the action, answering its message boxes with the given answer and other dialogs with their OK button.
    Private Shared Sub Answering(answer As DialogResult, action As Action)
        Using otvet As New Timer With {.Interval = 200}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                           If okno.GetType().Name <> "MessageBoxForm" Then okno.AcceptButton.PerformClick() Else okno.DialogResult = answer
                                       Next
                                   End Sub
            otvet.Start()
            action()
        End Using
    End Sub

    <Fact>
    Public Sub AllPolesTickedSelectsTheBranchToo()
        Dim baza As String = Path.GetDirectoryName(GetType(MainWindowWholeLineSelectionTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Dim pole = Function(name As String) main.Controls.Find(name, True).Single()
            pole("ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            CType(pole("DataGridView2"), DataGridView)(0, 0).Value = "СИП-2 3х35+1х54,6"
            pole("TextBox1").Text = "VL1"
            pole("ПрефОоры").Text = "N-"
            pole("НомОпоры").Text = "1"
            pole("ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() CType(pole("ToolStrip2"), ToolStrip).Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) CStr(e.GetAttributes()(1).TextString).StartsWith("{\LN-1}"))
            Answering(DialogResult.No, Sub() MainWindowTests.WithPicks({"0,-50", ""}, Sub() main.ABOTVETV3(opora, 0, Nothing, Nothing)))
            main.TextBox6.Text = "VL1"
            main.ToolStripMenuItem59.PerformClick()
            Answering(DialogResult.Yes, Sub() main.ToolStripMenuItem27.PerformClick())
            Dim vybrany = CType(doc.PickfirstSelectionSet, IEnumerable).Cast(Of Object)().Select(Function(e) CStr(e.GetAttributes()(1).TextString)).ToList()
            Assert.Equal(3, vybrany.Count)
            Assert.Contains(vybrany, Function(t) t.Contains("Отв. №1-1"))
            main.Hide()
        End Using
    End Sub

    ' "Выбрать опоры одной марки" with a range of three numbers, "1/1/0" to "1/9/0": the branch pole
    ' "Отв. №1-…", numbered by a main number and one sub-number, lies inside it and is the one selected.
    <Fact>
    Public Sub RangeOfThreeNumbersTakesPoleWithOneSubNumber()
        Dim baza As String = Path.GetDirectoryName(GetType(MainWindowWholeLineSelectionTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Dim pole = Function(name As String) main.Controls.Find(name, True).Single()
            pole("ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            CType(pole("DataGridView2"), DataGridView)(0, 0).Value = "СИП-2 3х35+1х54,6"
            pole("TextBox1").Text = "VL1"
            pole("ПрефОоры").Text = "N-"
            pole("НомОпоры").Text = "1"
            pole("ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() CType(pole("ToolStrip2"), ToolStrip).Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim opora As Object = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(e) CStr(e.GetAttributes()(1).TextString).StartsWith("{\LN-1}"))
            Answering(DialogResult.No, Sub() MainWindowTests.WithPicks({"0,-50", ""}, Sub() main.ABOTVETV3(opora, 0, Nothing, Nothing)))
            main.TextBox6.Text = "VL1"
            main.varAttributesBlPAM = opora.GetAttributes()
            Dim vse As Boolean = main.ToolStripMenuItem59.Checked
            main.ToolStripMenuItem59.Checked = True
            main.ToolStripTextBox5.Text = "1/1/0"
            main.ToolStripTextBox6.Text = "1/9/0"
            Try
                Answering(DialogResult.Yes, Sub() main.ToolStripMenuItem29.PerformClick())
            Finally
                main.ToolStripMenuItem59.Checked = vse
                main.ToolStripTextBox5.Text = ""
                main.ToolStripTextBox6.Text = ""
            End Try
            Dim vybrany = CType(doc.PickfirstSelectionSet, IEnumerable).Cast(Of Object)().Select(Function(e) CStr(e.GetAttributes()(1).TextString)).ToList()
            Assert.Single(vybrany)
            Assert.Contains("Отв. №1-", vybrany(0))
            main.Hide()
        End Using
    End Sub
End Class
