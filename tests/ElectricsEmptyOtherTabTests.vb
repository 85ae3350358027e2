' "ВЛ 6-10 кВ" with no line chosen there, while a line is loaded on the 0,4 kV tab: an empty
' 6-10 kV list alone made a new design of it, and a segment added there went into the loaded line.
Public Class ElectricsEmptyOtherTabTests

    ' The line Л1 (N-1, N-2 with 10 kW) drawn and loaded on the 0,4 kV tab, then the 6-10 kV tab shown.
    Private Shared Function ЗагрузитьЛинию() As TELREVAN.Электрика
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
            If x = 30 Then k.masBLOCK2023(1, 14) = "10 (3ф.);1" : k.masBLOCK2023(1, 15) = "1"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        el.Show()
        el.ComboBox1.SelectedIndex = 0
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
        el.TabControl1.SelectedIndex = 1
        Return el
    End Function

    <Fact>
    Public Sub SegmentOnTheEmptyOtherTabLeavesTheLoadedLine()
        Dim el = ЗагрузитьЛинию()
        Try
            Using d As New TELREVAN.Электрика_добавить()
                d.ComboBox2.SelectedIndex = 1
                d.ComboBox3.Items.Add("СИП")
                d.ComboBox3.SelectedIndex = 0
                d.TextBox1.Text = "450"
                d.DataGridView4.Rows.Add("1", "3-ф.", "60", "0,92", "+")
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal({"N-1", "N-2"}, Enumerable.Range(0, el.DataGridView1.RowCount).Select(Function(r) CStr(el.DataGridView1.Item(0, r).Value)).ToArray)
            Assert.DoesNotContain("Новая линия!", el.ComboBox1.Items.Cast(Of String))
        Finally
            el.Dispose()
        End Try
    End Sub

    ' "Добавить участок" there, then "РАСЧЁТ" on the 0,4 kV tab: the line's poles keep their loads (the
    ' dialog wrote its segment's record over N-2's, 60 kW in place of 10).
    <Fact>
    Public Sub AddOnTheEmptyOtherTabKeepsTheLoadsOfTheLoadedLine()
        Dim el = ЗагрузитьЛинию()
        Dim t As New Timer With {.Interval = 200}
        Try
            Dim current As Object = el.DataGridView1.Item(11, 0).Value
            AddHandler t.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of TELREVAN.Электрика_добавить)().FirstOrDefault()
                                   If d Is Nothing Then Exit Sub
                                   t.Stop()
                                   d.ComboBox3.SelectedIndex = d.ComboBox3.Items.Add("СИП")
                                   d.TextBox1.Text = "450"
                                   d.DataGridView4.Rows(0).SetValues("1", "3-ф.", "60", "0,92", "+")
                                   d.Button2.PerformClick()
                                   d.Close()
                               End Sub
            t.Start()
            el.ToolStripButton1.PerformClick()
            el.TabControl1.SelectedIndex = 0
            el.ToolStripButton5.PerformClick()
            Assert.Equal(current, el.DataGridView1.Item(11, 0).Value)
        Finally
            t.Stop()
            el.Dispose()
        End Try
    End Sub
End Class
