' The main window's "Корректировка" tab follows the CAD's selection through the program's own
' Timer1, which finds the CAD through Marshal (Marshal2 under Mono): a selected older pole, the
' block the program draws, shows with its count, and a wire chosen in its "Траверса" grid reaches
' the pole's attribute 11.
Public Class MainWindowSelectionTests

    <Fact>
    Public Sub SelectedPoleShowsInCorrectionTabAndTraverseChangeReachesIt()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & If(i = 23, "3. Ответвление", "0") & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_sel_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(0).TextString = "СИП-2 3х35+1х54,6"
        pole.GetAttributes()(11).TextString = "СИП-2 3х35+1х54,6"

        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            Dim tabs = CType(main.Controls.Find("TabControl1", True).Single(), TabControl)
            tabs.SelectedIndex = 1
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)

            Assert.Equal("Корректировка - 1 шт.", tabs.TabPages(1).Text)
            Assert.Equal(CStr(pole.Handle), main.Obhandle)
            Dim traverse = CType(main.Controls.Find("DataGridView3", True).Single(), DataGridView)
            Assert.Equal("СИП-2 3х35+1х54,6", CStr(traverse(0, 0).Value))
            CType(traverse(0, 0), DataGridViewComboBoxCell).Items.Add("СИП-4 2х16")
            traverse(0, 0).Value = "СИП-4 2х16"
            Assert.Equal("СИП-4 2х16", CStr(pole.GetAttributes()(11).TextString))
        End Using
    End Sub

    ' A single object that is not a pole, picked after a pole, hides the pole's fields, so none of
    ' the earlier pole's values stay on screen for the new pick.
    <Fact>
    Public Sub PickedNonPoleAfterPoleHidesPoleFields()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_sel_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        Dim wire As Object = doc.ModelSpace.AddLine(New Double() {0, 0, 0}, New Double() {100, 0, 0})

        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(MainWindowSelectionTests).Assembly.Location), "База")
        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            main.Show()
            Dim tabs = CType(main.Controls.Find("TabControl1", True).Single(), TabControl)
            tabs.SelectedIndex = 1
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)
            Dim panel = CType(main.Controls.Find("Panel1", True).Single(), Panel)
            Assert.True(panel.Visible)
            MainWindowTests.WithPicks({"PICKFIRST " & wire.Handle}, tick)
            Assert.False(panel.Visible)
            Assert.Equal(2, main.kolBLOK)
            Assert.Equal("Корректировка", tabs.TabPages(1).Text)
        End Using
    End Sub

    ' Another selection of as many poles as the one before is read again: the tab takes the poles
    ' now selected, not those selected before.
    <Fact>
    Public Sub SameSizeSelectionOfOtherPolesIsReadAgain()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_sel_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim h = Enumerable.Range(0, 4).Select(Function(i) CStr(doc.ModelSpace.InsertBlock(New Double() {100 * i, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0).Handle)).ToArray()

        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            Dim tabs = CType(main.Controls.Find("TabControl1", True).Single(), TabControl)
            tabs.SelectedIndex = 1
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & h(0) & " " & h(1)}, tick)
            Assert.Equal(h(0) & "^" & h(1), main.Obhandle)
            MainWindowTests.WithPicks({"PICKFIRST " & h(2) & " " & h(3)}, tick)
            Assert.Equal(h(2) & "^" & h(3), main.Obhandle)
        End Using
    End Sub

    ' The pole check on the "Корректировка" tab: a mark that the chosen project lacks is named so
    ' in red, also when the catalogue's last row is another project's; the type of the mark shown
    ' before does not stay.
    <Fact>
    Public Sub MarkMissingFromProjectIsNamedWhateverTheLastCatalogueRow()
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(Path.GetDirectoryName(GetType(MainWindowSelectionTests).Assembly.Location), "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim opory As DataTable = CType(TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3.DataSource, DataView).Table
        Dim chuzhaya As DataRow = opory.NewRow()
        chuzhaya("Имя") = "П10" : chuzhaya("Тип") = "Промежуточная" : chuzhaya("Проект") = "ВЛЗ 10кВ"
        opory.Rows.Add(chuzhaya)
        Try
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.DataGridView1.RowCount = 1
            CType(main.DataGridView1(0, 0), DataGridViewComboBoxCell).Items.Add("СИП-2 3х35+1х54,6")
            main.DataGridView1(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.ComboBox3.Text = "ВЛИ 0,4кВ СИП"
            main.ComboBox4.Text = "УП1"
            main.GEOMETRIA(0)
            Assert.Equal("Угловая промежуточная", main.Label6.Text)
            main.ComboBox4.Text = "УП7"
            main.GEOMETRIA(0)
            Assert.Equal("НЕТ такой опоры в типовом!!!", main.Label6.Text)
            Assert.Equal(Drawing.Color.Red, main.Label6.ForeColor)
        Finally
            opory.Rows.Remove(chuzhaya)
        End Try
    End Sub
End Class
