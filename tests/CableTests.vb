' The cable line's jobs through the program's own code: a cable line laid out from points
' picked in the CAD stand-in (their picks come from the file TELREVAN_CAD_PICKS names) on a drawing
' made from the program's cable template, and read back as the window's list of lines; a ground
' mark taken from three picked points and returned to the cable window; the catalogue of the
' cable line filtered for a choice.
Public Class CableTests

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

    Private Shared Function Drawing() As Object
        Return TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Add()
    End Function

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(CableTests).Assembly.Location)

    ' The cable window reads its catalogue from the program's Database1.sdf.
    Public Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", Папка)
    End Sub

    ' A click on a button of a window that is hidden while the CAD takes its picks.
    Private Shared Sub Нажать(b As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    ' A drawing opened from the program's cable template, which holds its blocks, made active.
    Private Shared Function FromTemplate() As Object
        Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
        app.ActiveDocument = doc
        Return doc
    End Function

    ' "Обновить файл": the window's background reading of the drawing, waited for.
    Private Shared Sub Refresh(k As TELREVAN.Кабель_основная)
        k.ToolStripButton21.PerformClick()
        Dim limit = DateTime.Now.AddSeconds(20)
        While (k.BackgroundWorker2.IsBusy OrElse k.ComboBox6.Items.Contains("Идет обработка файла...!")) AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' "Построить КЛ" on three picked points lays two sections of line КЛ-1 with its circuits;
    ' "Обновить файл" lists the line, and choosing it gives its circuits to the circuit filter.
    <Fact>
    Public Sub CableLineLaidFromPicksIsListedWithItsCircuits()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 0
            k.DataGridView1.Rows.Clear()
            k.DataGridView1.Rows.Add(2)
            k.DataGridView1.Item(1, 0).Value = "Ц1"
            k.DataGridView1.Item(1, 1).Value = "Ц2"
            WithPicks({"0,0", "100,0", "100,60", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim lengths As New List(Of Double)
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Name = "Кабельная линия" AndAlso ent.Layer = "КЛ-1" Then lengths.Add(CDbl(ent.GetDynamicBlockProperties()(3).Value))
            Next
            Assert.Equal({100.0, 60.0}, lengths.OrderByDescending(Function(l) l).ToArray())
            Refresh(k)
            Assert.Equal({"КЛ-1"}, k.ComboBox6.Items.Cast(Of String).ToArray())
            k.ComboBox6.SelectedIndex = 0
            Assert.Equal("КЛ-1", k.Namelinii)
            Assert.Equal({"!Все", "Ц1", "Ц2"}, k.ComboBox3.Items.Cast(Of String).ToArray())
        Finally
            k.Dispose()
        End Try
    End Sub

    ' A start point cancelled in the CAD draws nothing and brings the window back.
    <Fact>
    Public Sub CancelledStartPointDrawsNothing()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim doc = FromTemplate()
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            k.TextBox1.Text = "КЛ-1"
            k.ComboBox1.SelectedIndex = 0
            WithPicks({""}, Sub() k.ToolStripButton4.PerformClick())
            Assert.Equal(0, CInt(doc.ModelSpace.Count))
            Assert.True(k.Visible)
        Finally
            k.Dispose()
        End Try
    End Sub

    ' The ground mark button beside TextBox15 (Button9) takes the first point; the plane
    ' through (0,0,10), (10,0,12) and (0,10,15) gives 13,50 at (5,5); the three edges are drawn
    ' and the height goes to the cable window's mark.
    <Fact>
    Public Sub GroundMarkFromThreePointsReachesCableWindow()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim o = TELREVAN.My.MyProject.Forms.Отметка
        Try
            k.progIDstr = "AutoCAD.Application"
            k.Activdoc = Drawing()
            WithPicks({"0,0", "10,0", "0,10"},
                Sub()
                    Нажать(k.Button9)
                    Assert.Equal(2, o.Mykoff)
                    o.T0(0) = 5 : o.T0(1) = 5
                    o.TextBox1.Text = "10"
                    Нажать(o.Button1)
                    o.TextBox2.Text = "12"
                    Нажать(o.Button1)
                    o.TextBox3.Text = "15"
                    Нажать(o.Button1)
                    Assert.Equal(Format(13.5, "0.00"), o.TextBox4.Text)
                    Assert.Equal(3, CInt(k.Activdoc.ModelSpace.Count))
                    Нажать(o.Button1)
                End Sub)
            Assert.Equal(Format(13.5, "0.00"), k.Otmetka)
            Assert.Equal(Format(13.5, "0.00"), k.TextBox15.Text)
        Finally
            o.Dispose()
            k.Dispose()
        End Try
    End Sub

    ' A ground mark for a block erased from the drawing is refused with a message: no height is
    ' worked out at the point of the block marked before, and the cable window keeps its mark.
    <Fact>
    Public Sub GroundMarkForErasedBlockIsRefused()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim o = TELREVAN.My.MyProject.Forms.Отметка
        Dim otvet As New Timer With {.Interval = 300}
        Dim soobshenie As String = ""
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                       soobshenie = okno.Text
                                       okno.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        Try
            k.progIDstr = "AutoCAD.Application"
            k.Activdoc = Drawing()
            Dim blok As Object = k.Activdoc.ModelSpace.AddPoint(New Double() {50, 50, 0})
            k.ObhandleKL = blok.Handle
            blok.Delete()
            k.TextBox15.Text = "12,00"
            o.T0(0) = 5 : o.T0(1) = 5
            otvet.Start()
            WithPicks({"0,0", "10,0", "0,10"}, Sub() Нажать(k.Button9))
            otvet.Stop()
            Assert.Equal("Ошибка", soobshenie)
            Assert.False(o.Visible)
            Assert.Equal("12,00", k.TextBox15.Text)
            Assert.Equal(0, CInt(k.Activdoc.ModelSpace.Count))
        Finally
            otvet.Dispose()
            k.ObhandleKL = ""
            o.Dispose()
            k.Dispose()
        End Try
    End Sub

    ' A cancelled pick leaves the wizard at its step, so the next click asks for the same point.
    <Fact>
    Public Sub CancelledPickKeepsGroundMarkStep()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim o = TELREVAN.My.MyProject.Forms.Отметка
        Try
            k.Activdoc = Drawing()
            WithPicks({""},
                Sub()
                    o.Mykoff = 2 : o.kof = 1
                    o.T1 = New Double() {0, 0, 0}
                    Нажать(o.Button1)
                End Sub)
            Assert.Equal(1, o.kof)
            Assert.Equal(0, CInt(k.Activdoc.ModelSpace.Count))
        Finally
            o.Dispose()
            k.Dispose()
        End Try
    End Sub

    ' The catalogue lists the positions of the chosen maker, those with no maker, and those
    ' whose name holds the search text; a position opens on its card.
    <Fact>
    Public Sub CatalogueFiltersPositions()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Try
            Dim t As DataTable = CType(k.Database1DataSet1, DataSet).Tables("Каталог для КЛ")
            t.Clear()
            For Each r In {New String() {"М-1", "Муфта соединительная", "Муфта", "Завод-1"}, New String() {"Т-110", "Труба ПНД 110", "Труба", ""}}
                Dim row = t.NewRow()
                For c = 1 To t.Columns.Count - 1
                    If t.Columns(c).DataType Is GetType(String) Then row(c) = ""
                Next
                row(0) = t.Rows.Count : row(1) = r(0) : row(2) = r(1) : row(3) = r(2) : row(9) = r(3)
                t.Rows.Add(row)
            Next
            Using kat As New TELREVAN.Кабель_каталог()
                kat.Show()
                Assert.Equal(2, kat.DataGridView1.RowCount)
                kat.ComboBox3.Text = "!Производитель отсутствует"
                kat.FILTR()
                Assert.Equal("Т-110", kat.DataGridView1.Item(0, 0).Value)
                Assert.Equal(1, kat.DataGridView1.RowCount)
                kat.ComboBox3.Text = "!Все"
                kat.TextBox1.Text = "муфта"
                Assert.Equal("М-1", kat.DataGridView1.Item(0, 0).Value)
                Assert.Equal("Позиций: 1", kat.Label6.Text)
                ' Opening the position shows its card in place of the list.
                GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kat.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
                Assert.False(kat.SplitContainer1.Panel2Collapsed)
                Assert.Equal("Муфта соединительная", kat.DataGridView2.Item(1, 1).Value)
            End Using
        Finally
            k.Dispose()
        End Try
    End Sub

    ' "Спецификация выбранного варианта" beside a route variant opens the trench editor on that
    ' variant's trench: value 5 of its group (the crossing) on the closed-crossing tab, value 1 (the
    ' open trench) on the cable tab.
    <Fact>
    Public Sub VariantSpecificationOpensItsTrench()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim t As DataTable = k.Database1DataSet1.Tables("Траншея")
        t.Clear()
        For Each r In {New String() {"Т-1", "Открытая траншея"}, New String() {"ГНБ-1", "Закрытый переход"}}
            Dim row = t.NewRow()
            For c = 1 To t.Columns.Count - 1
                If t.Columns(c).DataType Is GetType(String) Then row(c) = ""
            Next
            row(0) = t.Rows.Count : row(1) = r(0) : row(2) = r(1)
            t.Rows.Add(row)
        Next
        k.MASSIVPAM = "КЛ-1^В1*Т-1*0*0*0*ГНБ-1"
        k.TextBox1G.Text = "КЛ-1" : k.TextBox1.Text = "КЛ-1"
        k.ComboBox11.Items.Add("В1") : k.ComboBox11.SelectedItem = "В1"
        k.ComboBox4.Items.Add("В1") : k.ComboBox4.SelectedItem = "В1"
        Dim ed = TELREVAN.My.MyProject.Forms.Редактор_траншеи
        Try
            Нажать(k.Button30)
            Assert.Equal(4, ed.TabControl1.SelectedIndex)
            Assert.Equal("ГНБ-1", ed.ComboBox1G.Text)
            Нажать(k.Button25)
            Assert.Equal(0, ed.TabControl1.SelectedIndex)
            Assert.Equal("Т-1", ed.ComboBox1.Text)
        Finally
            ed.Close()
            k.Dispose()
        End Try
    End Sub

    ' The closed crossing's side bores: a tick shows the "d=" and "мм." of its own side's boxes.
    <Fact>
    Public Sub CrossingSideBoreShowsItsOwnLabels()
        Dim k As New TELREVAN.Кабель_основная()
        Try
            k.Show()
            Dim c As Control = k.CheckBox1G
            While c IsNot Nothing
                If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = c
                c = c.Parent
            End While
            k.CheckBox1G.Checked = False : k.CheckBox3G.Checked = False
            k.CheckBox1G.Checked = True
            Application.DoEvents()
            Assert.Equal({True, True, True, False, False, False}, {k.Label35.Visible, k.Label38.Visible, k.TextBox6G.Visible, k.Label37.Visible, k.Label40.Visible, k.TextBox8G.Visible})
        Finally
            k.Dispose()
        End Try
    End Sub

    ' A closed crossing (ГНБ) segment of 100 m gives its third length label (attribute 10) the
    ' crossing's text height, as the other labels.
    <Fact>
    Public Sub CrossingSegmentSetsThirdLabelHeight()
        Dim k As New TELREVAN.Кабель_основная()
        Try
            Dim doc = FromTemplate()
            Dim block As Object = Nothing
            WithPicks({"100,0"}, Sub() k.RISOVANIEG(doc, New Double() {0, 0, 0}, Nothing, "", block))
            Assert.Equal(CDbl(k.RAZgnb), CDbl(block.GetAttributes()(10).Height))
        Finally
            k.Dispose()
        End Try
    End Sub

    ' A direction button of the coupling page turns over at each click.
    <Fact>
    Public Sub CouplingDirectionButtonTurnsOver()
        Dim k As New TELREVAN.Кабель_основная()
        Try
            k.Button2M.Tag = "0"
            Нажать(k.Button2M)
            Assert.Equal("1", k.Button2M.Tag)
            Нажать(k.Button2M)
            Assert.Equal("0", k.Button2M.Tag)
        Finally
            k.Dispose()
        End Try
    End Sub
End Class
