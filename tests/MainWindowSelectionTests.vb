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
End Class
