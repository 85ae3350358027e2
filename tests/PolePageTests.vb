' A pole selected in the drawing shows on the page that Timer1 brings up in the main window's
' "Корректировка" tab ("Опора", the first of its sub-tabs), while the line name box stays on
' "Рисование".
Public Class PolePageTests

    <Fact>
    Public Sub SelectedPoleFieldsAreOnTheShownPolePage()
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
        pole.GetAttributes()(1).TextString = "{\LN-2}\PП1"

        Using main As New TELREVAN.Form1()
            main.progIDstr = "AutoCAD.Application"
            CType(main.Controls.Find("TabControl1", True).Single(), TabControl).SelectedIndex = 1
            Dim tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)

            Dim page = CType(main.Controls.Find("TabControl2", True).Single(), TabControl).SelectedTab
            Assert.Equal("TabPage4", page.Name)
            For Each field In {"TextBox2", "ComboBox4", "ComboBox3", "DataGridView1"}
                Assert.Same(page, main.Controls.Find(field, True).Single().Parent)
            Next
            Assert.Equal("N-2", main.Controls.Find("TextBox2", True).Single().Text)
            Assert.Equal("TabPage1", main.Controls.Find("TextBox1", True).Single().Parent.Name)
        End Using
    End Sub
End Class
