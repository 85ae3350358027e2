' "ВЛ 6-10 кВ", "Добавить участок": a segment added to the line chosen on that tab goes into its
' route; it went to the 0,4 kV tab as "Новая линия!", and the poles after it read the records of
' the poles before them.
Public Class ElectricsOtherTabSegmentTests

    <Fact>
    Public Sub SegmentAddedOnTheOtherTabGoesIntoItsRoute()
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
        For Each x As Integer In {0, 30, 60}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л1"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = CStr(x \ 30 + 1)
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            If x = 60 Then k.masBLOCK2023(1, 14) = "10 (3ф.);1" : k.masBLOCK2023(1, 15) = "1"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            el.TabControl1.SelectedIndex = 1
            el.ComboBox11.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox11, {EventArgs.Empty})
            Using d As New TELREVAN.Электрика_добавить()
                d.ComboBox1.Items.AddRange({"N-1", "N-2", "N-3"})
                d.ComboBox1.SelectedIndex = 0
                d.ComboBox2.SelectedIndex = 1
                d.ComboBox3.Items.Add("СИП")
                d.ComboBox3.SelectedIndex = 0
                d.TextBox1.Text = "20"
                d.DataGridView4.Rows.Add("1", "3-ф.", "50", "1", "+")
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal(1, el.TabControl1.SelectedIndex)
            Assert.DoesNotContain("Новая линия!", el.ComboBox1.Items.Cast(Of String))
            Assert.Equal({"N-1", "Участок №1", "N-2", "N-3"}, Enumerable.Range(0, el.DataGridView11.RowCount).Select(Function(r) CStr(el.DataGridView11.Item(0, r).Value)).ToArray)
            ' At the source: (50 + 10) kW / (√3 · 10 kV) = 3,46 A.
            Assert.Equal(Format(3.46, "0.00"), el.DataGridView11.Item(11, 0).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
