' A pole chosen in the drawing shows its number on the "Корректировка" tab's "Опора" page,
' which Timer1 takes out and puts back (TabShow); the page put back is drawn with its fields.
Public Class OverheadLineShownPolePageTests

    <Fact>
    Public Sub ChosenPoleShowsOnAPageThatIsDrawn()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_page_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(1).TextString = "{\LN-3}\PУА1"

        Using main As New TELREVAN.Form1(), host As New Form()
            main.progIDstr = "AutoCAD.Application"
            CType(main.Controls.Find("TabControl1", True).Single(), TabControl).SelectedIndex = 1
            Dim pages = CType(main.Controls.Find("TabControl2", True).Single(), TabControl)
            pages.Parent = host
            host.Show()
            ' As a branch pole chosen before leaves it: the "Опора" page taken out.
            main.TabShow(pages, main.TabPage4, False)
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)
            Dim number = host.Controls.Find("TextBox2", True).Single()
            Assert.Equal("N-3", number.Text)
            Assert.True(number.Visible)
        End Using
    End Sub
End Class
