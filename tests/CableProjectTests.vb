' The cable project window (Кабель_проект2, "Проект"): a line, its variants and chains named
' there and a laying specification chosen are written into the drawing's "ПРОЕКТ", from which the
' cable window lists the variants, lays a section in one and shows that variant's specification.
Public Class CableProjectTests

    Private Shared ReadOnly Папка As String = Path.GetDirectoryName(GetType(CableProjectTests).Assembly.Location)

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

    ' "Добавить" on the page shown, the name typed into the name dialog as a user would.
    Private Shared Sub Добавить(p As TELREVAN.Кабель_проект2, страница As Integer, имя As String)
        p.TabControl1.SelectedIndex = страница
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.OfType(Of TELREVAN.Кабель_проект_наименование)().ToArray()
                                   t.Stop()
                                   d.RichTextBox1.Text = имя
                                   d.Button1.PerformClick()
                               Next
                           End Sub
        t.Start()
        p.ToolStripButton1.PerformClick()
    End Sub

    <Fact>
    Public Sub VariantNamedInTheProjectReachesItsSpecification()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim p = TELREVAN.My.MyProject.Forms.Кабель_проект2
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Dim trench = k.Database1DataSet1.Tables("Траншея").NewRow()
            trench(0) = 99 : trench(1) = "Т-1" : trench(2) = "Открытая траншея" : trench(5) = "0^0^0^0^0^0^^^^^^0^0^0"
            trench(3) = "0@2@1@0@@Песок Карьер*1*2**м2**Подсыпка песком*1*Слой*"
            k.Database1DataSet1.Tables("Траншея").Rows.Add(trench)

            p.Show()
            Добавить(p, 0, "КЛ-1")
            Добавить(p, 1, "В1")
            Добавить(p, 1, "В2")
            Добавить(p, 2, "Ц1")
            p.DataGridView2.CurrentCell = p.DataGridView2(1, 0)
            p.DataGridView3(2, 0).Value = True
            p.DataGridView4(1, 0).Value = "Т-1"
            Dim proekt As String = ""
            doc.SummaryInfo.GetCustomByKey("ПРОЕКТ", proekt)
            Assert.Equal("КЛ-1^В1*Т-1*****В2*****^Ц1*1*0", proekt)
            p.Close()

            ' The cable page: a click into the line name reads the project, the name gives its variants.
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.TextBox1, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            k.TextBox1.Text = "КЛ-1"
            Assert.Equal({"В1", "В2"}, k.ComboBox4.Items.Cast(Of String)())
            Assert.Equal("Ц1", k.DataGridView1.Item(1, 0).Value)
            k.ComboBox1.SelectedIndex = 0
            WithPicks({"0,0", "100,0", ""}, Sub() k.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Кабель_меню.Close()
            Dim b As Object = Nothing
            For Each ent In doc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso ent.Name = "Кабельная линия" Then b = ent
            Next
            Dim truba = doc.ModelSpace.InsertBlock(New Double() {20, 0, 0}, "Труба", 1, 1, 1, 0)
            truba.Layer = "КЛ-1"
            truba.GetAttributes()(3).TextString = "%%C110"
            truba.GetDynamicBlockProperties()(0).Value = 30.0

            ' The correction page shows the section in В1; its specification: the trench's, the cable's and the pipe's on it.
            k.TabControl1.SelectedIndex = 1
            WithPicks({"PICKFIRST " & CStr(b.Handle)},
                Sub()
                    Dim limit = DateTime.Now.AddSeconds(10)
                    While k.ComboBox7.Text <> "В1" AndAlso DateTime.Now < limit
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    End While
                End Sub)
            Assert.Equal({"В1", "В2"}, k.ComboBox7.Items.Cast(Of String)())
            GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.Button29, {EventArgs.Empty})
            Dim spec = TELREVAN.My.MyProject.Forms.Кабель_спецификация
            Dim rows = spec.DataGridView3.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value) & "|" & CStr(r.Cells(4).Value) & "|" & CStr(r.Cells(5).Value)).ToArray()
            Assert.Equal({"Песок Карьер||м²", "Ц1|" & Format(100.0, "0.00") & "|м", "Труба Ø110|" & Format(30.0, "0.00") & "|м"}, rows)
            spec.Close()
        Finally
            p.Dispose()
            k.Dispose()
        End Try
    End Sub

    ' A trench saved in the trench editor while the project window is open is offered on its
    ' specifications page once the user turns to that page again.
    <Fact>
    Public Sub TrenchSavedMeanwhileIsOfferedOnTheSpecificationsPage()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim p = TELREVAN.My.MyProject.Forms.Кабель_проект2
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            app.ActiveDocument = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            p.Show()
            Добавить(p, 0, "КЛ-1")
            Добавить(p, 1, "В1")
            p.TabControl1.SelectedIndex = 3
            Dim trench = k.Database1DataSet1.Tables("Траншея").NewRow()
            trench(0) = 98 : trench(1) = "Т-2" : trench(2) = "Открытая траншея"
            k.Database1DataSet1.Tables("Траншея").Rows.Add(trench)
            p.TabControl1.SelectedIndex = 1
            p.TabControl1.SelectedIndex = 3
            Assert.Contains("Т-2", CType(p.DataGridView4(1, 0), DataGridViewComboBoxCell).Items.Cast(Of String)())
        Finally
            p.Dispose()
            k.Dispose()
        End Try
    End Sub

    ' A specification picked in a laying method's list and a chain ticked are written while the cell is still edited.
    <Fact>
    Public Sub ChoiceIsWrittenBeforeTheCellIsLeft()
        Dim k = TELREVAN.My.MyProject.Forms.Кабель_основная
        Dim p = TELREVAN.My.MyProject.Forms.Кабель_проект2
        Try
            Dim app As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application")
            Dim doc As Object = app.Documents.Open(Path.Combine(Папка, "Файлы", "Шаблон_кабель.dwg"), True)
            app.ActiveDocument = doc
            k.Show()
            k.progIDstr = "AutoCAD.Application"
            Dim trench = k.Database1DataSet1.Tables("Траншея").NewRow()
            trench(0) = 97 : trench(1) = "Т-3" : trench(2) = "Открытая траншея"
            k.Database1DataSet1.Tables("Траншея").Rows.Add(trench)
            p.Show()
            Добавить(p, 0, "КЛ-1")
            Добавить(p, 1, "В1")
            Добавить(p, 2, "Ц1")
            p.TabControl1.SelectedIndex = 2
            p.DataGridView3.CurrentCell = p.DataGridView3(2, 0)
            Dim r = p.DataGridView3.GetCellDisplayRectangle(2, 0, False)
            GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.DataGridView3, {New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
            p.TabControl1.SelectedIndex = 3
            p.DataGridView4.CurrentCell = p.DataGridView4(1, 0)
            p.DataGridView4.BeginEdit(True)
            Dim список = CType(p.DataGridView4.EditingControl, ComboBox)
            список.SelectedItem = "Т-3"
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(список, {EventArgs.Empty})
            Dim proekt As String = ""
            doc.SummaryInfo.GetCustomByKey("ПРОЕКТ", proekt)
            Assert.Equal("КЛ-1^В1*Т-3****^Ц1*1", proekt)
        Finally
            p.Dispose()
            k.Dispose()
        End Try
    End Sub
End Class
