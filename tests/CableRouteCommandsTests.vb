' The cable window's route commands through the program's own code: the route length picked by
' hand on the page "Оформление трассы" (sections, the last segment dropped, the report cleared),
' the range of the route commands, and the pipe block built without a binding to a cable.
Public Class CableRouteCommandsTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(CableRouteCommandsTests).Assembly.Location)

    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
    End Sub

    Private Shared Sub WithPicks(lines As String(), action As Action)
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_picks_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", file)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("TELREVAN_CAD_PICKS", Nothing)
            IO.File.Delete(file)
        End Try
    End Sub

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

    Private Shared Function FromTemplate() As Object
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Return doc
    End Function

    Private Shared Function Трубы(doc As Object) As List(Of Object)
        Dim r As New List(Of Object)
        For Each ent In doc.ModelSpace
            If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Name = "Труба" Then r.Add(ent)
        Next
        Return r
    End Function

    ' "Длина трассы вручную" picks a section; "Продолжить" goes on from its last point, "Добавить
    ' новый участок" starts another; the last segment is dropped, and the report cleared.
    <Fact>
    Public Sub RouteLengthPickedByHandBySections()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            FromTemplate()
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TabControl1.SelectedIndex = 2
            WithPicks({"0,0", "30,40", ""}, Sub() k.ToolStripMenuItem14.PerformClick())
            Assert.Equal("Длина трассы (вручную):" & vbLf & "Участок 1: " & Format(50.0, "0.0") & " м (отрезков: 1)" & vbLf & "Общая длина: " & Format(50.0, "0.0") & " м", k.RichTextBox2.Text)
            WithPicks({"60,40", ""}, Sub() k.Button24.PerformClick())
            WithPicks({"0,100", "0,110", "0,130", ""}, Sub() k.Button31.PerformClick())
            Assert.Contains("Участок 1: " & Format(80.0, "0.0") & " м (отрезков: 2)", k.RichTextBox2.Text)
            Assert.Contains("Участок 2: " & Format(30.0, "0.0") & " м (отрезков: 2)", k.RichTextBox2.Text)
            Assert.EndsWith("Общая длина: " & Format(110.0, "0.0") & " м", k.RichTextBox2.Text)
            k.Button23.PerformClick()
            Assert.EndsWith("Общая длина: " & Format(90.0, "0.0") & " м", k.RichTextBox2.Text)
            k.Button23.PerformClick()
            Assert.DoesNotContain("Участок 2", k.RichTextBox2.Text)
            Assert.True(k.Visible)
            k.Button22.PerformClick()
            Assert.Equal("", k.RichTextBox2.Text)
            ' Nothing left to drop: the message, and the report stays empty.
            Ответить("OK")
            k.Button23.PerformClick()
            Assert.Equal("", k.RichTextBox2.Text)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' The range: the number boxes take input only between points or couplings, named so.
    <Fact>
    Public Sub RangeBoxesFollowTheChosenRange()
        Dim k As New TELREVAN.Кабель_основная()
        Try
            Assert.True(k.TextBox49.ReadOnly)
            k.RadioButton3.Checked = True
            Assert.False(k.TextBox49.ReadOnly)
            Assert.Equal("От муфты №:", k.Label66.Text)
            k.TextBox49.Text = "2" : k.TextBox50.Text = "5"
            k.RadioButton2.Checked = True
            Assert.Equal("До точки №:", k.Label67.Text)
            Assert.Equal("5", k.TextBox50.Text)
            k.RadioButton1.Checked = True
            Assert.True(k.TextBox50.ReadOnly)
            Assert.Equal("", k.TextBox50.Text)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' "БЕЗ ПРИВЯЗКИ": a casing pipe from two picked ends on the line's layer, with the page's
    ' diameter (its sign added from the menu), spacing and casing; no line name builds nothing.
    <Fact>
    Public Sub PipeWithoutBindingFromTwoPicks()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Ответить("OK")
            k.ToolStripButton18.PerformClick()
            Assert.Empty(Трубы(doc))
            k.TextBox1T.Text = "КЛ-1"
            k.CheckBox17.Checked = True
            k.CheckBox20.Checked = False
            k.TextBox100.Text = "110"
            k.TextBox100.SelectionStart = 0
            k.ToolStripMenuItem8.PerformClick()
            Assert.Equal("Ø110", k.TextBox100.Text)
            k.TextBox34.Text = "500" : k.TextBox33.Text = "710"
            Ответить("No")
            WithPicks({"0,0", "30,40"}, Sub() k.ToolStripButton18.PerformClick())
            Dim t = Assert.Single(Трубы(doc))
            Assert.Equal("КЛ-1", t.Layer)
            Assert.Equal("%%C110", t.GetAttributes()(3).TextString)
            Dim d = t.GetDynamicBlockProperties()
            Assert.Equal(50.0, CDbl(d(0).Value), 6)
            Assert.Equal(Math.Atan2(40, 30), CDbl(d(1).Value), 6)
            Assert.Equal("4) С футляром d710", d(5).Value)
            Assert.Equal(0.5, CDbl(d(15).Value), 6)
            Assert.Equal(0.355, CDbl(d(23).Value), 6)
            Assert.True(k.Visible)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' "С ПРИВЯЗКОЙ": ends picked before the segment's start project onto the line behind it.
    <Fact>
    Public Sub PipeBeforeTheSegmentStartStaysBehindIt()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            Dim b = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Кабельная линия", 1, 1, 1, 0)
            b.GetDynamicBlockProperties()(3).Value = 100.0
            b.GetDynamicBlockProperties()(8).Value = "1) 1 Линия"
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1T.Text = "КЛ-1"
            k.TextBox100.Text = "110"
            Ответить("No")
            WithPicks({CStr(b.Handle), "-10,5", "-30,5"}, Sub() k.ToolStripButton17.PerformClick())
            Dim t = Assert.Single(Трубы(doc))
            Assert.Equal(-10.0, CDbl(t.InsertionPoint(0)), 6)
            Assert.Equal(20.0, CDbl(t.GetDynamicBlockProperties()(0).Value), 6)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' The correction page: a cable line selected in the CAD shows its route variant among the
    ' variants of its line in the drawing's "ПРОЕКТ"; another variant chosen shows the apply button,
    ' which writes it into attribute 5 of the block.
    <Fact>
    Public Sub ChosenVariantIsWrittenIntoTheBlock()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            Dim b = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Кабельная линия", 1, 1, 1, 0)
            b.Layer = "КЛ-1"
            b.GetAttributes()(5).TextString = "В1#Ц1*"
            b.GetDynamicBlockProperties()(3).Value = 100.0
            b.GetDynamicBlockProperties()(8).Value = "1) 1 Линия"
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            doc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-2^В3*****^#КЛ-1^В1******В2*****^")
            k.TabControl1.SelectedIndex = 1
            WithPicks({"PICKFIRST " & CStr(b.Handle)},
                Sub()
                    Dim limit = DateTime.Now.AddSeconds(10)
                    While k.ComboBox7.Text <> "В1" AndAlso DateTime.Now < limit
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    End While
                End Sub)
            Assert.Equal("В1", k.ComboBox7.Text)
            Assert.Equal({"В1", "В2"}, k.ComboBox7.Items.Cast(Of String)())
            k.ComboBox7.SelectedItem = "В2"
            Assert.True(k.Button8.Visible)
            k.Button8.PerformClick()
            Assert.StartsWith("В2#", CStr(b.GetAttributes()(5).TextString))
        Finally
            k.Dispose()
        End Try
    End Sub

    ' "Нумерация точек КЛ": the points of the chosen line, couplings included, numbered again along
    ' the route with the building page's prefix; with no line chosen, nothing is numbered.
    <Fact>
    Public Sub LinePointsNumberedAlongTheRoute()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 0
            WithPicks({"0,0", "100,0", "100,60", "160,60", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            ' Two couplings, at the start and at the end of the route.
            For Each m In {New Double() {-40, 0, 0}, New Double() {160, 60, 0}}
                Dim mufta = doc.ModelSpace.InsertBlock(m, "Муфта", 1, 1, 1, 0)
                mufta.Layer = "КЛ-1"
                mufta.GetDynamicBlockProperties()(3).Value = 40.0
            Next
            Dim bloki As New List(Of Object)
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso (ent.Name = "Кабельная линия" Or ent.Name = "Муфта") Then bloki.Add(ent) : ent.GetAttributes()(0).TextString = "9"
            Next
            k.TabControl1.SelectedIndex = 2
            Ответить("OK")
            k.ToolStripButton26.PerformClick()
            Assert.All(bloki, Sub(b) Assert.Equal("9", b.GetAttributes()(0).TextString))
            k.ComboBox6.Items.Add("КЛ-1")
            k.ComboBox6.SelectedIndex = 0
            k.TextBox2.Text = "Т"
            Ответить("Yes")
            k.ToolStripButton26.PerformClick()
            Dim nomera = bloki.OrderBy(Function(b) CDbl(b.InsertionPoint(0)) + CDbl(b.InsertionPoint(1))).Select(Function(b) CStr(b.GetAttributes()(0).TextString)).ToArray()
            Assert.Equal({"Т1", "Т2", "Т3", "Т4", "Т5"}, nomera)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
