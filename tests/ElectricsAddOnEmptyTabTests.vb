' "ВЛ 0,4 кВ" with no route while a line is loaded on the 6-10 kV tab: "Добавить участок" there
' made a new design whose segment's record went over the loaded line's first pole (its handle
' dropped, its load the segment's), which "РАСЧЁТ" on the 6-10 kV tab then read.
Public Class ElectricsAddOnEmptyTabTests
    <Fact>
    Public Sub AddOnTheEmptyLowVoltageTabKeepsTheLineOfTheOtherTab()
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
        Dim t As New Timer With {.Interval = 200}
        Try
            el.Show()
            el.TabControl1.SelectedIndex = 1
            el.ComboBox11.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox11, {EventArgs.Empty})
            Dim current As Object = el.DataGridView11.Item(11, 0).Value
            el.TabControl1.SelectedIndex = 0
            AddHandler t.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of TELREVAN.Электрика_добавить)().FirstOrDefault()
                                   If d Is Nothing Then Exit Sub
                                   t.Stop()
                                   d.ComboBox3.SelectedIndex = d.ComboBox3.Items.Add("СИП")
                                   d.TextBox1.Text = "50"
                                   d.DataGridView4.Rows(0).SetValues("1", "3-ф.", "60", "0,92", "+")
                                   d.Button2.PerformClick()
                                   d.Close()
                               End Sub
            t.Start()
            el.ToolStripButton1.PerformClick()
            el.TabControl1.SelectedIndex = 1
            el.ToolStripButton5.PerformClick()
            Assert.Equal(current, el.DataGridView11.Item(11, 0).Value)
            Assert.NotEqual("", CStr(el.DataGridView100.Item(0, el.DataGridView11.Item(0, 0).Tag).Value))
        Finally
            t.Stop()
            el.Dispose()
        End Try
    End Sub
End Class
