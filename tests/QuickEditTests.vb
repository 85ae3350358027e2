' The quick-edit window (Быстро, "Быстрая правка" from the main window): its Timer1 shows the
' pole selected in the CAD stand-in in its boxes (number, mark, label height), and an edited box
' reaches the pole's label.
Public Class QuickEditTests

    <Fact>
    Public Sub SelectedPoleShowsInBoxesAndEditReachesIt()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i As Integer = 0 To 19
            block.Append(vbTab & "ATTDEF" & vbTab & "ОПОРА" & i & vbTab & vbTab & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_quick_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {100, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        pole.GetAttributes()(1).TextString = "{\LN-2}\PП1"
        pole.GetAttributes()(1).Height = 2.5

        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using quick As New TELREVAN.Быстро()
            quick.Svoistva = 1
            Dim tick = Sub() GetType(TELREVAN.Быстро).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(quick, {Nothing, EventArgs.Empty})
            MainWindowTests.WithPicks({"PICKFIRST " & pole.Handle}, tick)

            Assert.Equal(CStr(pole.Handle), quick.Obhandle)
            Assert.Equal("N-2", quick.TextBox1.Text)
            Assert.Equal("П1", quick.TextBox2.Text)
            Assert.Equal(2.5, CDbl(quick.TextBox3.Text))
            quick.TextBox2.Text = "УА1"
            Assert.Equal("{\LN-2}\PУА1", CStr(pole.GetAttributes()(1).TextString))
        End Using
    End Sub
End Class
