' "Нагрузки" on a drawn line with a subscriber branch: the branch's own load, read from its
' record, shows "--/--" as the load dialog shows it, so the distribution leaves it (it put 2 kW over
' the branch's 15 kW).
Public Class ElectricsSubscriberLoadTests
    <Fact>
    Public Sub DistributionKeepsTheLoadOfASubscriberBranch()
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
        For Each x As Integer In {0, 40, 60}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л3"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = If(x = 60, "Отв. №2-", "N-")
            k.masBLOCK2023(1, 1) = If(x = 0, "1", If(x = 40, "2", "1"))
            k.masBLOCK2023(1, 6) = If(x = 60, "Ответвительная линия", "Магистральная линия")
            If x = 60 Then k.masBLOCK2023(1, 14) = "15 (3ф.);1" : k.masBLOCK2023(1, 15) = "0,9"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Dim t As New Timer With {.Interval = 200}
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
            Dim otv As Integer = Enumerable.Range(0, el.DataGridView1.RowCount).First(Function(r) el.DataGridView1.Item(8, r).Tag = 1)
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.GetType().Name = "MessageBoxForm" Then f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick() : Exit Sub
                                       Dim d = TryCast(f, TELREVAN.Электрика_нагрузки)
                                       If d Is Nothing OrElse d.TextBox1.Text = "2" Then Continue For
                                       d.ComboBox2.SelectedIndex = 0
                                       d.ComboBox3.SelectedIndex = 0
                                       d.TextBox1.Text = "2"
                                       d.TextBox2.Text = "0,9"
                                       d.BeginInvoke(New MethodInvoker(AddressOf d.Button2.PerformClick))
                                   Next
                               End Sub
            t.Start()
            el.ToolStripButton2.PerformClick()
            Assert.Equal("15 (3ф.);1", el.DataGridView100.Item(18, el.DataGridView1.Item(0, otv).Tag).Value)
            Assert.Equal("2 (3ф.);1", el.DataGridView100.Item(18, el.DataGridView1.Item(0, 0).Tag).Value)
        Finally
            t.Stop()
            el.Dispose()
        End Try
    End Sub
End Class
