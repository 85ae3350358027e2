Imports System.Reflection

' The cable route editor (Кабель_редактор) and its parameter forms, through the program's
' own code on the CAD stand-in (stubs/CAD). The forms write into the editor's default instance,
' as in the program.
Public Class CableEditorTests
    Private Shared Function Форма(name As String) As Object
        Dim my As Type = GetType(TELREVAN.Кабель_редактор).Assembly.GetType("TELREVAN.My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    ' Answers the program's next message boxes with Yes or OK, as a user at the screen would.
    Private Shared Sub Ответить(count As Integer)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   For Each b In f.Controls.OfType(Of Button)()
                                       If {"Yes", "OK"}.Contains(b.Text.Replace("&", "")) Then
                                           count -= 1
                                           If count = 0 Then t.Stop()
                                           b.PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    ' A click on a cell of the editor's table, as the user makes it.
    Private Shared Sub Щелчок(g As DataGridView, column As Integer, row As Integer)
        g.CurrentCell = g(column, row)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ' A cable line block of the drawing: 100 m east from (x, 0), its scheme in dynamic property 8.
    Private Shared Function Линия(handle As String, name As String, x As Integer, scheme As String) As String
        Dim s As String = "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=КЛ-1" & vbTab &
            "Name=Кабельная линия" & vbTab & "InsertionPoint=" & x & ",0,0" & vbLf
        For Each a In {name, "105", "", "Z", "Z", "В1#АПвПу 1х240*105"}
            s &= vbTab & "ATTRIB" & vbTab & "A" & vbTab & a & vbLf
        Next
        Return s & Свойства("100", scheme)
    End Function

    ' The dynamic properties of a block: length in 3, scheme in 8, zero elsewhere.
    Private Shared Function Свойства(length As String, scheme As String) As String
        Dim s As String = ""
        For k = 0 To 79
            s &= vbTab & "DYNPROP" & vbTab & "P" & k & vbTab & If(k = 3, length, If(k = 8, scheme, "0")) & vbLf
        Next
        Return s
    End Function

    ' The coupling block that the drawing holds for insertion.
    Private Shared Function Муфта() As String
        Dim s As String = "BLOCK" & vbTab & "Муфта" & vbLf
        For k = 0 To 20
            s &= vbTab & "ATTDEF" & vbTab & "A" & k & vbTab & "" & vbLf
        Next
        Return s & Свойства("0", "")
    End Function

    Private Shared Function Чертеж(entities As String) As Object
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_kl_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & entities)
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Return doc
    End Function

    ' The route drawn in the CAD is loaded, the line's layout changed in its parameter form
    ' (two lines, 1,5 m apart) and saved: the block in the drawing takes the new scheme. A
    ' connecting coupling placed one construction length on is inserted into the drawing, and
    ' the line ends at it.
    <Fact>
    Public Sub ChangedParametersAndCouplingReachDrawing()
        Dim doc As Object = Чертеж(Муфта() & Линия("2A0", "КЛ1", 0, "1) 1 Линия"))
        doc.HandleToObject("2A0").GetDynamicBlockProperties()(3).Value = 100.0
        Форма("Кабель_основная").progIDstr = "AutoCAD.Application"
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        editor.Show()
        Ответить(2)
        editor.ToolStripButton1.PerformClick()
        Dim g As DataGridView = editor.DataGridView1
        Assert.Equal(1, g.RowCount)
        Assert.Equal({"2A0", "КЛ", "1", "Кабельная линия", "1) 1 Линия^0^0^0^0^0^0^0^0"}, {g(0, 0).Value, g(2, 0).Value, g(3, 0).Value, g(6, 0).Value, g(17, 0).Value})
        Щелчок(g, 7, 0)
        Dim param As TELREVAN.Кабель_редактор2 = Форма("Кабель_редактор2")
        Assert.True(param.Visible)
        param.CheckBox12.Checked = True
        param.TextBox21.Text = "1,5"
        param.Button2.PerformClick()
        Assert.True(editor.Enabled)
        Assert.Equal("3) 2 Линии^0,75^0,75^0^0^0^0^0^0", g(17, 0).Value)
        Ответить(1)
        editor.SOHRANENIE(0)
        Dim props As Object = doc.HandleToObject("2A0").GetDynamicBlockProperties()
        Assert.Equal("3) 2 Линии", CStr(props(8).Value))
        Assert.Equal(0.75, CDbl(props(24).Value))
        Using place As New TELREVAN.Кабель_редактор9()
            place.RASSTANOVKA(63)
        End Using
        ' The coupling variants the database ships are offered in the insertion window.
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_ce_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(CableEditorTests).Assembly.Location), "Database1.sdf"), Path.Combine(work, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", work)
        Dim trenches As Object = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        trenches.Fill(TELREVAN.My.MyProject.Forms.Кабель_основная.Database1DataSet1.Tables("Траншея"))
        ' A right click on the coupling column opens the cell's menu; its item inserts the coupling.
        Dim right As New DataGridViewCellMouseEventArgs(19, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        For Each m In {"OnCellMouseDown", "OnCellMouseUp"}
            GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {right})
        Next
        Assert.True(editor.ContextMenuStrip11.Visible)
        editor.ContextMenuStrip11.Items(0).PerformClick()
        Dim mufta As TELREVAN.Кабель_редактор8 = Форма("Кабель_редактор8")
        Assert.Equal(Format(60, "0.0"), mufta.TextBox1.Text)
        mufta.ComboBox1.SelectedItem = "Муфта соединительная"
        Assert.Equal({"2", "1,5", "М-1"}, {mufta.TextBox2.Text, mufta.TextBox3.Text, mufta.TextBox4.Text})
        mufta.TextBox2.Text = "1"
        mufta.TextBox3.Text = "1"
        Ответить(1)
        mufta.Button2.PerformClick()
        Dim couplings = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Муфта").ToList()
        Assert.Single(couplings)
        Assert.Equal({60.0, 0.0}, CType(couplings(0).InsertionPoint, Double()).Take(2).ToArray())
        Assert.Equal(60.0, CDbl(doc.HandleToObject("2A0").GetDynamicBlockProperties()(3).Value))
        editor.Close()
        doc.Close(False)
    End Sub

    ' A coupling that can't be inserted (the drawing lacks its block and the template is out of
    ' reach) leaves the cable line at its full length instead of cut at the coupling's distance.
    <Fact>
    Public Sub CouplingNotInsertedLeavesLineWhole()
        Dim doc As Object = Чертеж(Линия("2A0", "КЛ1", 0, "1) 1 Линия"))
        doc.HandleToObject("2A0").GetDynamicBlockProperties()(3).Value = 100.0
        Форма("Кабель_основная").progIDstr = "AutoCAD.Application"
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        editor.Show()
        Ответить(2)
        editor.ToolStripButton1.PerformClick()
        Dim mufta As TELREVAN.Кабель_редактор8 = Форма("Кабель_редактор8")
        Try
            editor.stroka = 0
            mufta.Show()
            mufta.TextBox1.Text = "60"
            mufta.TextBox2.Text = "1"
            mufta.TextBox3.Text = "1"
            Ответить(2)
            mufta.Button2.PerformClick()
            Assert.Equal(100.0, CDbl(doc.HandleToObject("2A0").GetDynamicBlockProperties()(3).Value))
        Finally
            mufta.Dispose()
            editor.Close()
            doc.Close(False)
        End Try
    End Sub

    ' Each layout read into the parameter form comes back as the same column 17 text, the fibre
    ' lines and their sides included (schemes 9 and 11 tick the fibre line of their side).
    <Theory>
    <InlineData("2) 1 Линия с ВОЛС^0^0^0^0,5^0^0^1^0")>
    <InlineData("4) 2 Линии с ВОЛС (2 шт.)^0,5^0,5^0,3^0^0,4^1^0^0")>
    <InlineData("9) 3 Линии с ВОЛС (1 шт. в)^1^2^0,3^0^0^1^0^0")>
    <InlineData("11) 3 Линии с ВОЛС (1 шт. н)^1^2^0^0^0,4^0^0^1")>
    Public Sub LayoutReadBackUnchanged(layout As String)
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        Dim g As DataGridView = editor.DataGridView1
        g.Rows.Clear()
        Dim r = g.Rows.Add()
        g(1, r).Value = True
        g(6, r).Value = "Кабельная линия"
        g(17, r).Value = layout
        Щелчок(g, 7, r)
        Dim param As TELREVAN.Кабель_редактор2 = Форма("Кабель_редактор2")
        Assert.Equal(layout, param.PARAMETRY())
        param.Close()
    End Sub

    ' A pipe under a road with three lines: the distance to line 3 is counted from line 1.
    <Fact>
    Public Sub PipeParametersCountThirdLineFromFirst()
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        Dim g As DataGridView = editor.DataGridView1
        g.Rows.Clear()
        Dim r = g.Rows.Add()
        g(1, r).Value = True
        g(6, r).Value = "Трубный блок"
        g(17, r).Value = "2) На 2 ЛИНИИ^225^1000^1000^0,00^^0,00^^0"
        Щелчок(g, 7, r)
        Dim pipe As TELREVAN.Кабель_редактор4 = Форма("Кабель_редактор4")
        pipe.ComboBox1.SelectedIndex = 1
        pipe.CheckBox22.Checked = True
        pipe.TextBox43.Text = "500"
        pipe.Button2.PerformClick()
        Assert.Equal({"Труба под дорогой", "8) Под дорогой 3 Линии^225^1000^1500^0,00^^0,00^^0"}, {g(6, r).Value, g(17, r).Value})
    End Sub

    ' Couplings one construction length apart along the installed length: a point inside a
    ' crossing moves to the start of the next cable line; the distance is given on the plan.
    <Fact>
    Public Sub CouplingsPlacedOneLengthApart()
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        Dim g As DataGridView = editor.DataGridView1
        g.Rows.Clear()
        For Each row In {({"Кабельная линия", "300", "330"}), ({"Кабельная линия", "400", "400"}), ({"Закрытый переход", "300", "300"}), ({"Кабельная линия", "200", "200"})}
            Dim r = g.Rows.Add()
            g(1, r).Value = True
            g(6, r).Value = row(0)
            g(8, r).Value = row(1)
            g(9, r).Value = row(2)
        Next
        Using f As New TELREVAN.Кабель_редактор9()
            f.RASSTANOVKA(500)
        End Using
        Assert.Equal("", g(19, 0).ToolTipText)
        Assert.Equal("Муфту соединительную ставим на расстоянии, м - " & Format(170, "0.0") & " от начала участка!", g(19, 1).ToolTipText)
        Assert.Equal("Муфту соединительную ставим на расстоянии, м - " & Format(0, "0.0") & " от начала участка!", g(19, 3).ToolTipText)
    End Sub

    ' The mark at a point is taken from the plane through three marks around it.
    <Fact>
    Public Sub MarkInterpolatedInsideTriangle()
        Dim a = {0.0, 0.0, 0.0}, b = {10.0, 0.0, 0.0}, c = {0.0, 10.0, 0.0}
        Assert.True(TELREVAN.Кабель_редактор.IsPointInABC(a, b, c, {2.0, 3.0, 0.0}))
        Assert.False(TELREVAN.Кабель_редактор.IsPointInABC(a, b, c, {6.0, 6.0, 0.0}))
        Dim otm As String = ""
        TELREVAN.Кабель_редактор.Raschet(a, b, c, {2.0, 3.0, 0.0}, "100", "110", "120", otm)
        Assert.Equal(Format(108.0, "0.00"), otm)
    End Sub

    ' The wait window of a save ("Процесс идет..."): the editor ends its thread with Abort when the
    ' work is done, and the window goes with the thread.
    <Fact>
    Public Sub WaitWindowClosesWithItsThread()
        Dim r As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        r.F2 = Nothing
        Dim t As New Threading.Thread(AddressOf r.Task_A) With {.IsBackground = True}
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Dim w As Form = Nothing
        For i As Integer = 1 To 100
            w = TryCast(r.F2, Form)
            If w IsNot Nothing AndAlso w.IsHandleCreated Then Exit For
            Threading.Thread.Sleep(100)
        Next
        t.Abort()
        Assert.True(t.Join(10000))
        Assert.True(w.IsDisposed)
    End Sub

    ' A line whose name repeats its letters after the number keeps them in column 3 when the
    ' route is loaded and when the row is refreshed, so saving the row writes the same name back.
    <Fact>
    Public Sub NameWithRepeatedLettersSurvivesRefreshAndSave()
        Dim doc As Object = Чертеж(Линия("2A0", "КЛ1-КЛ2", 0, "1) 1 Линия"))
        Форма("Кабель_основная").progIDstr = "AutoCAD.Application"
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        editor.Show()
        Ответить(2)
        editor.ToolStripButton1.PerformClick()
        Dim g As DataGridView = editor.DataGridView1
        Assert.Equal({"КЛ", "1-КЛ2"}, {g(2, 0).Value, g(3, 0).Value})
        Ответить(1)
        Щелчок(g, 21, 0)
        Assert.Equal({"КЛ", "1-КЛ2"}, {g(2, 0).Value, g(3, 0).Value})
        Ответить(1)
        Щелчок(g, 20, 0)
        Assert.Equal("КЛ1-КЛ2", CStr(doc.HandleToObject("2A0").GetAttributes()(0).TextString))
        editor.Close()
        doc.Close(False)
    End Sub

    ' Lines taken back into the table from the pending list ("Обновить") go by their numbers: КЛ3,
    ' numbered above all, after the layer's last row, and КЛ2 before КЛ2-1.
    <Fact>
    Public Sub PendingLinesPlacedByNumber()
        Dim doc As Object = Чертеж(Линия("2A0", "КЛ1", 0, "1) 1 Линия") & Линия("2A1", "КЛ2", 100, "1) 1 Линия") & Линия("2A2", "КЛ2-1", 200, "1) 1 Линия") & Линия("2A3", "КЛ3", 300, "1) 1 Линия"))
        Форма("Кабель_основная").progIDstr = "AutoCAD.Application"
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        editor.Show()
        Ответить(2)
        editor.ToolStripButton1.PerformClick()
        Dim g As DataGridView = editor.DataGridView1
        For Each handle In {"2A3", "2A1"}
            g.Rows.Remove(g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = handle))
            Dim p = editor.DataGridView4.Rows.Add()
            editor.DataGridView4(0, p).Value = handle
            editor.DataGridView4(6, p).Value = "Кабельная линия"
        Next
        For n = 1 To 2
            Ответить(1)
            Щелчок(editor.DataGridView4, 21, 0)
        Next
        Assert.Equal({"2A0", "2A1", "2A2", "2A3"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        Assert.Equal({"КЛ", "3"}, {g(2, 3).Value, g(3, 3).Value})
        editor.Close()
        doc.Close(False)
    End Sub

    ' Deleting more than a thousand ticked rows removes every one of them from the table, as
    ' their objects are deleted from the drawing.
    <Fact>
    Public Sub ManyTickedRowsAllDeleted()
        Dim doc As Object = Чертеж(Линия("2A0", "КЛ1", 0, "1) 1 Линия"))
        Форма("Кабель_основная").progIDstr = "AutoCAD.Application"
        Dim editor As TELREVAN.Кабель_редактор = Форма("Кабель_редактор")
        editor.Show()
        editor.Activdoc = doc
        Dim g As DataGridView = editor.DataGridView1
        g.Rows.Clear()
        For n = 0 To 1001
            Dim r = g.Rows.Add()
            g(0, r).Value = If(n = 1001, "2A0", "")
            g(1, r).Value = True
        Next
        Ответить(1)
        editor.ToolStripButton11.PerformClick()
        Assert.Equal(0, g.RowCount)
        editor.Close()
        doc.Close(False)
    End Sub
End Class
