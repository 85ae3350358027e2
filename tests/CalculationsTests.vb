Public Class CalculationsTests

    ' After a calculation the string loads come from its results: suspension string
    ' 2,5·(Gг + Gи) and 5·(Gn + Gи) with Gг, Gn = specific load · section · wind span, tension string
    ' 2,5·Gp1·F and 5·σсг·F; the string's weight entered afterwards counts at once.
    <Fact>
    Public Sub StringLoadsFollowTheCalculation()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            Raschet(f)
            f.ARMATURA()
            Assert.Equal(" = 1000,00 Н", f.Label52.Text)
            Assert.Equal(" = 2500,00 Н", f.Label64.Text)
            Assert.Equal(" = 2500,00 Н", f.Label65.Text)
            Assert.Equal(" = 12500,00 Н", f.Label67.Text)
            Assert.Equal(" = 18750,00 Н", f.Label66.Text)
            f.TextBox18.Text = "100"
            Assert.Equal(" = 2750,00 Н", f.Label64.Text)
            ' Once the line changes the results no longer hold, and no loads are given.
            f.Obnovlenie()
            f.TextBox18.Text = "200"
            Assert.Equal(" = 2750,00 Н", f.Label64.Text)
        End Using
    End Sub

    ' The fittings are picked from the catalogue: the first one of the list that carries the load;
    ' one the catalogue does not hold is never picked.
    <Fact>
    Public Sub FittingIsPickedByItsBreakingLoad()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim baza As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView2
        Dim tablica = TryCast(baza.DataSource, DataView)
        If tablica Is Nothing And baza.ColumnCount < 11 Then baza.ColumnCount = 11
        For Each marka In {"PS 1500*1", "PS 2000*5"}
            Dim m() As String = marka.Split("*"c)
            If tablica Is Nothing Then
                baza.Rows.Add("", m(0), "", "", "", m(1), "", "", "", "", "НИЛЕД")
            Else
                Dim r As DataRow = tablica.Table.NewRow
                r(1) = m(0) : r(5) = m(1) : r(10) = "НИЛЕД"
                tablica.Table.Rows.Add(r)
            End If
        Next
        Using f As New TELREVAN.Form2()
            Raschet(f)
            f.PODBOR()
            Assert.Equal("PS 2000 НИЛЕД", f.ComboBox24.Text)
            Assert.Equal("5000", f.TextBox24.Text)
            Assert.Equal(-1, f.ComboBox25.SelectedIndex)
        End Using
    End Sub

    ' The number of insulators follows its inputs, and the degree of pollution sets λ.
    <Fact>
    Public Sub InsulatorCountFollowsPollution()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.TextBox37.Text = "35"
            f.ComboBox13.SelectedIndex = 3
            Assert.Equal("26", f.TextBox38.Text)
            Assert.Equal("4", f.TextBox41.Text)
        End Using
    End Sub

    ' The span editor gives the clearance under the calculated wire at the crossing.
    <Fact>
    Public Sub CrossingClearanceUnderTheWire()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.TextBox32.Text = "50" : f.TextBox26.Text = "100" : f.TextBox27.Text = "100"
            f.TextBox20.Text = "8" : f.TextBox28.Text = "8"
            f.REZKOF = 1 : f.Qm = 100 : f.Vm = 0.05
            f.DataGridView16.RowCount = 1
            f.DataGridView16(1, 0).Value = "101"
            f.DataGridView16(0, 0).Value = "25"
            Assert.Equal("6,84", f.DataGridView16(2, 0).Value)
        End Using
    End Sub

    ' The span editor's clearance to the ground under two wires: the sag shown is the one of the
    ' wire with the smallest clearance (the first, 7 m up), not of the higher wire after it.
    <Fact>
    Public Sub SagShownIsTheLowestWires()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Using f As New TELREVAN.Form2()
            f.TextBox32.Text = "50" : f.TextBox26.Text = "100" : f.TextBox27.Text = "101"
            f.TextBox20.Text = "7" : f.TextBox28.Text = "7"
            f.RadioButton4.Checked = True
            f.DataGridView17.Rows.Clear()
            f.DataGridView17.Rows.Add("СИП-2 3х35+1х54,6", "7", "7", "", "0,63", "0,2", "100")
            f.DataGridView17.Rows.Add("СИП-4 4х16", "9", "9", "", "0,5", "0,2", "50")
            f.ComboBox28.SelectedIndex = 0
            Assert.Equal({"6,38", "1,13"}, {f.TextBox54.Text, f.TextBox154.Text})
        End Using
    End Sub

    ' A wire removed from the list takes its row of the wires' table with it: the last of three
    ' removed leaves the first two.
    <Fact>
    Public Sub RemovedWireTakesItsTableRow()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView8.RowCount = 3
            f.DataGridView17.Rows.Clear()
            For Each provod In {"А", "Б", "В"}
                f.DataGridView17.Rows.Add(provod)
            Next
            f.DataGridView8.CurrentCell = f.DataGridView8(3, 2)
            f.rr = 2
            f.ToolStripMenuItem20.PerformClick()
            Assert.Equal({"А", "Б"}, f.DataGridView17.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

    ' A pole's specification shown from its row reads back as the grid's edits write it.
    <Fact>
    Public Sub PoleSpecificationShowsWhatItsEditsWrite()
        Using f As New TELREVAN.Form2()
            f.DataGridView2.Rows.Add() : f.DataGridView2.Rows.Add()
            f.DataGridView2(5, 1).Value = "SO 158*НИЛЕД*1*шт.*Зажим*2*шт."
            f.DataGridView2(7, 1).Value = "Опоры*Арматура"
            f.DataGridView2(8, 1).Value = ""
            f.DataGridView2(9, 1).Value = "SO 158*НИЛЕД"
            f.GetType().GetMethod("DataGridView2_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView2, New DataGridViewCellEventArgs(3, 1)})
            Assert.Equal(2, f.DataGridView4.RowCount)
            Assert.Equal("SO 158 НИЛЕД", f.DataGridView4(0, 0).Value)
            Assert.Equal("Арматура", f.DataGridView4(3, 1).Value)
            f.DataGridView4(1, 1).Value = "3"
            Assert.Equal("SO 158*НИЛЕД*1*шт.*Зажим*3*шт.", f.DataGridView2(5, 1).Value)
        End Using
    End Sub

    Private Shared Sub Raschet(f As TELREVAN.Form2)
        f.REZKOF = 1
        f.MASREZ(39) = "0,2" : f.MASREZ(33) = "0,1" : f.MASREZ(16) = "50" : f.MASREZ(100) = "100"
        f.TextBox58.Text = "100" : f.TextBox18.Text = "0" : f.TextBox59.Text = "0"
        f.DataGridView9.RowCount = 12
    End Sub

    ' A repeated item of the specification keeps the marks and quantities it came with.
    <Fact>
    Public Sub MergedItemKeepsEveryOccurrence()
        Using f As New TELREVAN.Form2()
            Dim zhb(1, 12) As Object
            zhb(0, 11) = "П10-1" : zhb(0, 12) = "2"
            f.FORMULA(0, "У10", "3", zhb)
            Assert.Equal("П10-1^У10", zhb(0, 11))
            Assert.Equal("2^3", zhb(0, 12))
        End Using
    End Sub

    ' The wire editor writes the pole's conductors back into its cell, joined as Form2 splits them.
    <Fact>
    Public Sub WireEditorWritesConductorsBack()
        Using g As New DataGridView(), d As New TELREVAN.Провод1()
            g.ColumnCount = 5 : g.Rows.Add()
            d.kab = g.Item(4, 0)
            d.Show()
            d.DataGridView2.RowCount = 1
            CType(d.DataGridView2.Item(0, 0), DataGridViewComboBoxCell).Items.AddRange("СИП-2 3х50", "СИП-4 4х16")
            d.ToolStripButton1.PerformClick()
            d.DataGridView2.Item(0, 0).Value = "СИП-2 3х50"
            d.DataGridView2.Item(0, 1).Value = "СИП-4 4х16"
            d.ToolStripButton2.PerformClick()
            Assert.Equal("СИП-2 3х50; СИП-4 4х16", g.Item(4, 0).Value)
        End Using
    End Sub

    ' A wire picked by hand from the cell's list of DataGridView8 is committed and ticked in its row.
    <Fact>
    Public Sub WirePickedFromListIsTaken()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView8.RowCount = 1
            CType(f.DataGridView8(0, 0), DataGridViewComboBoxCell).Items.Add("СИП-2 3х35+1х54,6")
            f.rr = 0 : f.colum = 0
            f.DataGridView8.CurrentCell = f.DataGridView8(0, 0)
            f.DataGridView8.BeginEdit(True)
            CType(f.DataGridView8.EditingControl, ComboBox).SelectedIndex = 0
            f.DataGridView8.EndEdit()
            Assert.Equal("СИП-2 3х35+1х54,6", f.DataGridView8(0, 0).Value)
            Assert.Equal(True, f.DataGridView8(2, 0).Value)
        End Using
    End Sub

    ' Choosing a project on the preliminary specification paints its first row, whose pictures are
    ' empty: the cells show the style's null picture, if it is one.
    <Fact>
    Public Sub ProjectRowPaintsWithEmptyPictures()
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_f2_" & Guid.NewGuid().ToString("N") & ".db")
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CalculationsTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Form2(), picture As New Drawing.Bitmap(f.DataGridView2.Width, f.DataGridView2.Height)
            f.ComboBox100.Items.Add("ВЛИ 0,4кВ СИП")
            f.ComboBox100.SelectedIndex = 0
            Assert.Equal("ВЛИ 0,4кВ СИП", f.DataGridView2(0, 0).Value)
            f.DataGridView2.DrawToBitmap(picture, New Drawing.Rectangle(0, 0, picture.Width, picture.Height))
            Assert.Same(TryCast(f.DataGridView2(3, 0).InheritedStyle.NullValue, Drawing.Image), f.DataGridView2(3, 0).FormattedValue)
        End Using
    End Sub
    ' Final specification: the poles of a line drawn through the program (2023 blocks, their
    ' data in the block's record) are read by the line's name: the line heads its poles in the
    ' pole list, and the wire, over the span lengths the CAD derives from the poles' end grips,
    ' heads to the wire list.
    <Fact>
    Public Sub DrawnLineFillsFinalSpecificationLists()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(CalculationsTests).Assembly.Location), "Файлы", "Шаблон файла ВЛ.dwg")
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(template)
        Using main As New TELREVAN.Form1(), f As New TELREVAN.Form2()
            main.progIDstr = "AutoCAD.Application"
            main.Activdoc = doc
            main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
            main.UGOL = 1000
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-"
            main.VINOSKAPROVODполная = "СИП-2 3х35"
            For i As Integer = 0 To 3
                main.MassivOpor(i, 0) = "П" & i : main.MassivOpor(i, 5) = "180"
            Next
            Dim start() As Double = {0, 0, 0}
            MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE2023(doc, start, main.UGOL, "", main.starBlock))
            f.Activdoc = doc
            Dim z As Integer = 0, oshibki As String = ""
            f.Zapolnenie10("VL1", z, oshibki)
            Assert.Equal(1, z)
            Assert.Equal("", oshibki)
            Assert.Equal({"VL1", "N-", "N-", "N-", "N-"}, f.DataGridView100.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            Assert.Equal({"1", "2", "3", "4"}, f.DataGridView100.Rows.Cast(Of DataGridViewRow).Skip(1).Select(Function(r) CStr(r.Cells(2).Value)).OrderBy(Function(n) n).ToArray())
            Assert.Equal(Drawing.Color.Yellow, f.DataGridView100(1, 0).Style.BackColor)
            Assert.Equal({"VL1", "СИП-2 3х35"}, f.DataGridView101.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            ' Spans 100, 100 and 116,6 from the first three poles; the end pole has none.
            Assert.Equal("316,6", f.DataGridView101(2, 1).Value)
            Assert.Equal({"VL1"}, f.ToolStripComboBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
        End Using
    End Sub
    ' The work volumes ("Объемы работ"): sorting orders each section under its header, the last one
    ' too, and the numbering gives each header the next number, whatever came under the one before.
    <Fact>
    Public Sub WorkVolumesSortAndNumberEachSection()
        Using f As New TELREVAN.Form2(), timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.GetType().Name = "MessageBoxForm" Then box.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            timer.Start()
            Dim g = f.DataGridView33
            For Each t In {"Раздел А", "в", "а", "б", "Раздел Б", "д", "г"}
                g.Rows.Add("", t)
            Next
            For Each r In {0, 4}
                g(0, r).Style.BackColor = Drawing.Color.FromArgb(255, 192, 192)
                g(1, r).Style.BackColor = Drawing.Color.FromArgb(255, 192, 192)
            Next
            f.ToolStripButton58.PerformClick()
            Assert.Equal({"Раздел А", "а", "б", "в", "Раздел Б", "г", "д"}, Enumerable.Range(0, 7).Select(Function(r) CStr(g(1, r).Value)).ToArray())
            g(1, 1).Style.BackColor = Drawing.Color.Yellow
            g(1, 2).Style.BackColor = Drawing.Color.Yellow
            f.ToolStripMenuItem47.PerformClick()
            Assert.Equal({"1", "1.1", "1.2", "1.2.1", "2", "2.1", "2.2"}, Enumerable.Range(0, 7).Select(Function(r) CStr(g(0, r).Value)).ToArray())
        End Using
    End Sub
    ' The export's wait window ("Процесс идет..."): shown with ShowDialog on a thread of its own and
    ' ended with Abort when the file is written; it goes with the thread and the windows stay usable.
    <Fact>
    Public Sub ExportWaitWindowGoesWithItsThread()
        Using main As New Form()
            main.Show()
            Dim w As TELREVAN.fStatus = Nothing
            Dim t As New Threading.Thread(Sub()
                                              w = New TELREVAN.fStatus()
                                              w.ShowDialog()
                                          End Sub) With {.IsBackground = True}
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            For i As Integer = 1 To 100
                If w IsNot Nothing AndAlso w.IsHandleCreated Then Exit For
                Threading.Thread.Sleep(100)
            Next
            t.Abort()
            Assert.True(t.Join(10000))
            Application.DoEvents()
            Assert.True(w.IsDisposed)
            Assert.True(main.Enabled)
        End Using
    End Sub
End Class
