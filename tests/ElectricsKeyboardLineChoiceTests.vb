' "Электрический расчёт": under Mono a line chosen with the arrow keys in the closed line list
' raises no SelectionChangeCommitted, so the list showed the line while its route stayed empty (and
' "Добавить участок" then began a new design). The key that leaves the line chosen reads its poles.
Public Class ElectricsKeyboardLineChoiceTests
    <Fact>
    Public Sub ALineChosenWithTheArrowKeyReadsItsRoute()
        Dim block As New Text.StringBuilder("BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        For i As Integer = 0 To 79
            block.Append(vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)
        Next
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_el_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & block.ToString())
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        For Each x As Integer In {0, 30}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л1"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = CStr(x \ 30 + 1)
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {New KeyEventArgs(Keys.Down)})
            Assert.Equal(2, el.DataGridView1.RowCount)
            Assert.Equal("Л1", el.DataGridView10.Item(1, 0).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
