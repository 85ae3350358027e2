' "ВЛ 6-10 кВ": a line chosen on that tab is calculated at its own nominal voltage; the voltage
' applied to the line of the 0,4 kV tab (400 V) stayed and was taken for it.
Public Class ElectricsOtherTabNominalVoltageTests

    <Fact>
    Public Sub LineChosenOnTheOtherTabTakesItsOwnNominalVoltage()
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
            pole.GetDynamicBlockProperties()(61).Value = 30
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
        Dim commit = GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            commit.Invoke(el.ComboBox1, {EventArgs.Empty})
            Using d As New TELREVAN.Электрика_напряжение()
                d.DataGridView4.Rows.Add("1", "Л1", "400")
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal("400", el.DataGridView10.Item(2, 0).Value)
            el.TabControl1.SelectedIndex = 1
            el.ComboBox11.SelectedIndex = 0
            commit.Invoke(el.ComboBox11, {EventArgs.Empty})
            Assert.Equal("10000", el.DataGridView101.Item(2, 0).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
