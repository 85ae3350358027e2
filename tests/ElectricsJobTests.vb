' On a drawn line, through the electrics window's own buttons: the loads the poles keep reach
' the load-distribution dialog, and the Ko table can be opened and filled.
Public Class ElectricsJobTests

    ' Answers the program's next message boxes in turn (button texts), as a user at the screen would.
    Private Shared Sub Ответить(ParamArray otvety As String())
        Dim q As New Queue(Of String)(otvety)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = q.Peek() Then
                                           q.Dequeue()
                                           If q.Count = 0 Then t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' "Без изменения фазности" keeps the phase of a load a pole of the chosen line already keeps.
    <Fact>
    Public Sub DistributionKeepsThePhaseOfAStoredLoad()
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
            pole.Layer = "Л2"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = If(x = 0, "1", "2")
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            If x = 50 Then k.masBLOCK2023(1, 14) = "5 (1ф.№2);1" : k.masBLOCK2023(1, 15) = "1"
            k.SOHRAN2023(pole, 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
            Assert.Equal("5 (1ф.№2)", el.DataGridView1.Item(1, 1).Value)
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of TELREVAN.Электрика_нагрузки)().FirstOrDefault()
                                   If d Is Nothing Then Exit Sub
                                   t.Stop()
                                   d.ComboBox2.SelectedIndex = 1
                                   d.ComboBox3.SelectedIndex = 0
                                   d.TextBox1.Text = "3"
                                   d.TextBox2.Text = "0,9"
                                   Ответить("Yes")
                                   d.Button2.PerformClick()
                                   If Not d.IsDisposed Then d.Close()
                               End Sub
            t.Start()
            el.ToolStripButton2.PerformClick()
            Assert.Equal("3 (3ф.);1", el.DataGridView100.Item(18, 0).Value)
            Assert.Equal("3 (1ф.№2);1", el.DataGridView100.Item(18, 1).Value)
        Finally
            el.Dispose()
        End Try
    End Sub

    ' "Таблица Ко" with no table yet (6-10 kV) opens with a row to edit, whose applied Ko the calculation takes.
    <Fact>
    Public Sub EmptyKoTableOpensWithARowToEdit()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            Dim rows As Integer = -1
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim ko = Application.OpenForms.OfType(Of TELREVAN.Электрика_Ко)().FirstOrDefault()
                                   If ko Is Nothing Then Exit Sub
                                   t.Stop()
                                   rows = ko.DataGridView1.RowCount
                                   If rows > 0 Then ko.DataGridView1.Item(1, 0).Value = "0,5"
                                   ko.Button1.PerformClick()
                                   If Not ko.IsDisposed Then ko.Close()
                               End Sub
            t.Start()
            el.TabControl1.SelectedIndex = 1
            el.ToolStripButton4.PerformClick()
            Assert.Equal(1, rows)
            Assert.Equal("0,5", el.MASKO10(0, 1))
            Assert.Equal(0.5, el.КО(3, 10000))
        Finally
            el.Dispose()
        End Try
    End Sub

    ' Deleting a segment from its row's icon keeps the numbers of the poles that stay.
    <Fact>
    Public Sub DeletedSegmentLeavesThePoleNumbers()
        Using el As New TELREVAN.Электрика()
            For Each name As String In {"N-1", "N-2", "N-3"}
                Dim r = el.DataGridView1.Rows.Add()
                el.DataGridView1.Item(0, r).Value = name
                el.DataGridView1.Item(0, r).Tag = el.DataGridView100.Rows.Add()
            Next
            Ответить("Yes")
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.DataGridView1, {New DataGridViewCellEventArgs(20, 1)})
            Assert.Equal({"N-1", "N-3"}, Enumerable.Range(0, 2).Select(Function(r) CStr(el.DataGridView1.Item(0, r).Value)).ToArray)
            Assert.Equal(2, el.DataGridView100.RowCount)
        End Using
    End Sub

    ' The air temperature chosen in the window corrects the allowed current of a segment's wire.
    <Fact>
    Public Sub AirTemperatureCorrectsTheAllowedCurrent()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_el_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ElectricsJobTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim baza = TELREVAN.My.MyProject.Forms.Первоначальная_База
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(baza)
        Using el As New TELREVAN.Электрика()
            Dim r = el.DataGridView1.Rows.Add()
            el.DataGridView1.Item(0, r).Tag = el.DataGridView100.Rows.Add()
            el.DataGridView1.Item(4, r).Value = baza.DataGridView5.Item(1, 0).Value & " " & baza.DataGridView5.Item(2, 0).Value
            el.ComboBox5.Text = "40"
            Assert.Equal(Format(CDbl(baza.DataGridView5.Item(14, 0).Value) * 0.88, "0.0"), el.DataGridView1.Item(7, r).Value)
        End Using
    End Sub
End Class
