' A pole shown in the main window's "Корректировка" tab: on each Timer1 tick PROVIZM follows a
' change of the pole made in the drawing into the tab's number and mark, and leaves the "Номер"
' box that "Нарисовать ВЛ" numbers the next line from as it was.
Public Class ShownPoleTests

    <Fact>
    Public Sub PoleChangedInDrawingShowsAndLineNumberBoxStays()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        For i As Integer = 0 To 64
            block.Append(vbTab & "DYNPROP" & vbTab & "Параметр" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_shown_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(1).TextString = "{\LN-2}\PП1"

        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            CType(main.Controls.Find("TabControl1", True).Single(), TabControl).SelectedIndex = 1
            Dim number = main.Controls.Find("НомОпоры", True).Single()
            number.Text = "5"
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)
            Assert.Equal("N-2", main.Controls.Find("TextBox2", True).Single().Text)

            pole.GetAttributes()(1).TextString = "{\LN-7}\PУА1"
            tick()
            Assert.Equal("N-7", main.Controls.Find("TextBox2", True).Single().Text)
            Assert.Equal("УА1", main.Controls.Find("ComboBox4", True).Single().Text)
            Assert.Equal("{\LN-7}\PУА1", CStr(pole.GetAttributes()(1).TextString))
            Assert.Equal("5", number.Text)
        End Using
    End Sub
End Class
