' A subscriber branch's pole holds its main pole's handle (XData "KVL_proekt" item 1, as
' ABOTVETV writes it); chosen in the drawing, it shows "Вверх", hidden while nothing linked is
' chosen, and "Вверх" selects the main pole in the drawing, which the window then shows.
Public Class OverheadLineLinkedPoleTests

    <Fact>
    Public Sub UpSelectsTheMainPoleOfABranchPole()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_linked_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim main As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        main.GetAttributes()(1).TextString = "{\LN-2}\PП1"
        Dim branch As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        branch.GetAttributes()(1).TextString = "{\LОтв. №2-1}\PП1"
        branch.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", main.Handle, "0", "0", "", "0"})

        Using window As New TELREVAN.Form1()
            window.progIDstr = "AutoCAD.Application"
            window.Activdoc = doc
            CType(window.Controls.Find("TabControl1", True).Single(), TabControl).SelectedIndex = 1
            Dim up = CType(window.Controls.Find("ToolStrip4", True).Single(), ToolStrip).Items("ToolStripButton270")
            Assert.False(up.Available)
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(window, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & branch.Handle}, tick)
            Assert.True(up.Available)
            up.PerformClick()
            Assert.Equal(CStr(main.Handle), CStr(doc.PickfirstSelectionSet.Item(0).Handle))
            tick()
            Assert.Equal("N-2", window.Controls.Find("TextBox2", True).Single().Text)
            Assert.False(up.Available)
        End Using
    End Sub
End Class
