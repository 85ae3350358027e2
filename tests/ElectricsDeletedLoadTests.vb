' On a drawn line: a pole whose load was deleted keeps "0" in its record (Электрика_нагрузка
' writes it so), which is no load; the window took "0" for a load entry, so "Нагрузки" in the mode
' "Без изменения фазности" gave that pole no load where an empty pole takes the phase chosen.
Public Class ElectricsDeletedLoadTests
    <Fact>
    Public Sub PoleWithLoadDeletedTakesTheDistributedLoad()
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
        For Each x As Integer In {0, 50}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л3"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = If(x = 0, "1", "2")
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            k.masBLOCK2023(1, 14) = "0" : k.masBLOCK2023(1, 15) = "0"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of TELREVAN.Электрика_нагрузки)().FirstOrDefault()
                                   If d Is Nothing Then Exit Sub
                                   t.Stop()
                                   d.ComboBox1.SelectedIndex = 1
                                   d.ComboBox2.SelectedIndex = 1
                                   d.ComboBox3.SelectedIndex = 0
                                   d.TextBox1.Text = "3"
                                   d.TextBox2.Text = "0,9"
                                   Dim y As New Timer With {.Interval = 200}
                                   AddHandler y.Tick, Sub()
                                                          For Each b In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").SelectMany(Function(f) f.Controls.OfType(Of Button)())
                                                              If b.Text.Replace("&", "") = "Yes" Then y.Stop() : b.PerformClick() : Exit Sub
                                                          Next
                                                      End Sub
                                   y.Start()
                                   d.Button2.PerformClick()
                                   If Not d.IsDisposed Then d.Close()
                               End Sub
            t.Start()
            el.ToolStripButton2.PerformClick()
            Assert.Equal("3 (3ф.);1", el.DataGridView100.Item(18, 1).Value)
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
