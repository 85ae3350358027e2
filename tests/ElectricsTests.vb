Imports System.Globalization

Public Class ElectricsTests
    Private Shared Function N(v As Object) As Double
        Return Double.Parse(CStr(v).Replace(",", "."), CultureInfo.InvariantCulture)
    End Function

    ' A route segment as Электрика_добавить leaves it: length, Ro, Xo, Iдоп on the route row and the
    ' load "P (kind);line" with its cos φ in the row of DataGridView100 that Cells(0).Tag names.
    Private Shared Sub Участок(f As TELREVAN.Электрика, длина As String, idop As String, нагрузка As String, cos As String)
        Dim r = f.DataGridView1.Rows.Add()
        Dim ii = f.DataGridView100.Rows.Add()
        f.DataGridView1.Item(0, r).Value = "Участок №" & (r + 1)
        f.DataGridView1.Item(0, r).Tag = ii
        f.DataGridView1.Item(3, r).Value = длина
        f.DataGridView1.Item(5, r).Value = "0,5"
        f.DataGridView1.Item(6, r).Value = "0"
        f.DataGridView1.Item(7, r).Value = idop
        f.DataGridView100.Item(0, ii).Value = ""
        f.DataGridView100.Item(18, ii).Value = нагрузка
        f.DataGridView100.Item(20, ii).Value = cos
    End Sub

    ' A load saved on a segment through the load dialog gives its current and voltage drop.
    <Fact>
    Public Sub SavedLoadGivesCurrentAndVoltageDrop()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            Участок(el, "1000", "100", "", "")
            Using d As New TELREVAN.Электрика_нагрузка()
                d.IND = 0
                d.ComboBox1.Items.Add("1")
                d.ComboBox1.SelectedIndex = 0
                d.ComboBox2.SelectedIndex = 0
                d.TextBox1.Text = "10"
                d.TextBox2.Text = "1"
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal("10 (3ф.);1", el.DataGridView100.Item(18, 0).Value)
            ' I = 10 kW / (√3 · 380 V) = 15,19 A; ΔU = √3 · I · 1 km · 0,5 Ом/км = 13,16 V = 3,46 %.
            Assert.Equal(15.19, N(el.DataGridView1.Item(11, 0).Value), 2)
            Assert.Equal(3.46, N(el.DataGridView1.Item(14, 0).Value), 2)
            Assert.Equal(366.8, N(el.DataGridView1.Item(19, 0).Value), 1)
        Finally
            el.Dispose()
        End Try
    End Sub

    ' The voltage set in the voltage dialog is the one the calculation uses.
    <Fact>
    Public Sub VoltageDialogSetsNominalVoltage()
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            Участок(el, "1000", "100", "10 (3ф.);1", "1")
            Using d As New TELREVAN.Электрика_напряжение()
                d.DataGridView4.Rows.Add()
                d.DataGridView4.Item(2, 0).Value = "400"
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal("400", el.NAPRAIZH)
            Assert.Equal(14.43, N(el.DataGridView1.Item(11, 0).Value), 2)
        Finally
            el.Dispose()
        End Try
    End Sub

    ' A one-phase load loads its phase alone; upstream segments carry every downstream load.
    <Fact>
    Public Sub OnePhaseLoadAndDownstreamSum()
        Using el As New TELREVAN.Электрика()
            el.NAPRAIZH = "380"
            Участок(el, "100", "100", "", "")
            Участок(el, "100", "40", "10 (1ф.№2);1", "1")
            el.ELRASCHET()
            ' 10 kW on one phase: 10000 / 219,39 V = 45,58 A, above Iдоп 40 A.
            Assert.Equal(45.58, N(el.DataGridView1.Item(11, 1).Value), 2)
            Assert.Equal(Drawing.Color.Red, el.DataGridView1.Item(11, 1).Style.BackColor)
            Assert.Equal(45.58, N(el.DataGridView1.Item(11, 0).Value), 2)
            Assert.Equal("0.00^45.58^0.00", CStr(el.DataGridView1.Item(17, 0).Value).Replace(",", "."))
            ' The drop adds up from the source: the far segment shows both.
            Assert.True(N(el.DataGridView1.Item(14, 1).Value) > N(el.DataGridView1.Item(14, 0).Value))
        End Using
    End Sub

    ' The Ko table scales the current by the number of loads downstream.
    <Fact>
    Public Sub KoTableScalesByNumberOfLoads()
        Using el As New TELREVAN.Электрика()
            el.NAPRAIZH = "380"
            Участок(el, "100", "100", "10 (3ф.);1", "1")
            Участок(el, "100", "100", "10 (3ф.);1", "1")
            el.MASKO(0, 0) = "1" : el.MASKO(0, 1) = "1"
            el.MASKO(1, 0) = "2" : el.MASKO(1, 1) = "0,5"
            el.ELRASCHET()
            Assert.Equal(15.19, N(el.DataGridView1.Item(11, 0).Value), 2)
            Assert.Equal(15.19, N(el.DataGridView1.Item(11, 1).Value), 2)
        End Using
    End Sub

    ' A segment added through the add dialog takes its wire's data from the catalogue, and its
    ' row shows the delete icon as an image.
    <Fact>
    Public Sub AddedSegmentTakesWireFromCatalogue()
        Dim work As String = Path.Combine(Path.GetTempPath(), "telrevan_el_" & Guid.NewGuid().ToString("N") & ".db")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ElectricsTests).Assembly.Location), "База", "DatabaseLEPPRO.db"), work)
        Dim baza = TELREVAN.My.MyProject.Forms.Первоначальная_База
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & work
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(baza)
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            Using d As New TELREVAN.Электрика_добавить()
                d.ComboBox2.SelectedIndex = 1
                d.ComboBox3.Items.Add(baza.DataGridView5.Item(1, 0).Value & " " & baza.DataGridView5.Item(2, 0).Value)
                d.ComboBox3.SelectedIndex = 0
                d.TextBox1.Text = "40"
                d.CheckBox3.Checked = False
                d.Show()
                d.Button2.PerformClick()
            End Using
            Assert.Equal("Участок №1", el.DataGridView1.Item(0, 0).Value)
            Assert.Equal("40", el.DataGridView1.Item(3, 0).Value)
            Assert.Equal(baza.DataGridView5.Item(12, 0).Value, el.DataGridView1.Item(5, 0).Value)
            Assert.IsAssignableFrom(Of Drawing.Image)(el.DataGridView1.Item(20, 0).FormattedValue)
        Finally
            el.Dispose()
        End Try
    End Sub

    ' A load row of the add dialog is marked for adding once its kind, P and cos φ are all entered,
    ' the last one committed from the cell's editor.
    <Fact>
    Public Sub LoadRowIsMarkedWhenComplete()
        Using d As New TELREVAN.Электрика_добавить()
            d.DataGridView4.Rows.Add()
            d.Show()
            d.DataGridView4.Item(1, 0).Value = "3-ф."
            d.DataGridView4.Item(2, 0).Value = "15"
            Assert.Equal("", d.DataGridView4.Item(4, 0).Value)
            d.DataGridView4.CurrentCell = d.DataGridView4.Item(3, 0)
            d.DataGridView4.BeginEdit(True)
            d.DataGridView4.EditingControl.Text = "0,9"
            d.DataGridView4.EndEdit()
            Assert.Equal("+", d.DataGridView4.Item(4, 0).Value)
        End Using
    End Sub

    ' Two letters pasted into cos φ are stripped, and the caret stays where the paste began.
    <Fact>
    Public Sub PastedLettersLeaveCaretWherePasteBegan()
        Using d As New TELREVAN.Электрика_добавить()
            d.DataGridView4.Rows.Add()
            d.Show()
            d.DataGridView4.CurrentCell = d.DataGridView4.Item(3, 0)
            d.DataGridView4.BeginEdit(True)
            Dim tb = CType(d.DataGridView4.EditingControl, TextBox)
            tb.Text = "0,9"
            tb.SelectionStart = 2
            tb.SelectedText = "ab"
            Assert.Equal("0,9", tb.Text)
            Assert.Equal(2, tb.SelectionStart)
        End Using
    End Sub

    ' On a drawn line: the line chosen in the window lists its poles in order, each with the span
    ' from the pole before and the load it keeps, and a load saved on a pole goes into its record.
    <Fact>
    Public Sub ChosenLineListsItsPolesAndSavedLoadReachesThePole()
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
        Dim poles As New List(Of Object)
        For Each x As Integer In {0, 30, 70}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л1"
            pole.GetDynamicBlockProperties()(61).Value = If(x = 0, 30, 40)
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = CStr(poles.Count + 1)
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            If x = 70 Then k.masBLOCK2023(1, 14) = "10 (3ф.);1" : k.masBLOCK2023(1, 15) = "1"
            k.SOHRAN2023(pole, 1)
            poles.Add(pole)
        Next
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            Assert.Equal({"Л1"}, el.ComboBox1.Items.Cast(Of Object).ToArray)
            el.ComboBox1.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
            Assert.Equal({"N-1", "N-2", "N-3"}, Enumerable.Range(0, 3).Select(Function(r) CStr(el.DataGridView1.Item(0, r).Value)).ToArray)
            Assert.Equal({"0", Format(30, "0.0"), Format(40, "0.0")}, Enumerable.Range(0, 3).Select(Function(r) CStr(el.DataGridView1.Item(3, r).Value)).ToArray)
            Assert.Equal("10 (3ф.)", el.DataGridView1.Item(1, 2).Value)
            Assert.Equal(15.19, N(el.DataGridView1.Item(11, 0).Value), 2)
            Using d As New TELREVAN.Электрика_нагрузка()
                d.IND = 1
                d.ComboBox1.Items.Add("1")
                d.ComboBox1.SelectedIndex = 0
                d.ComboBox2.SelectedIndex = 0
                d.TextBox1.Text = "5"
                d.TextBox2.Text = "1"
                d.Show()
                d.Button2.PerformClick()
            End Using
            main.InfoBLOCK2023(poles(1), 501)
            Assert.Equal("5 (3ф.);1", main.masBLOCK2023(501, 14))
            Assert.Equal(22.79, N(el.DataGridView1.Item(11, 0).Value), 2)
        Finally
            el.Dispose()
        End Try
    End Sub

    ' On a drawn line: a load removed from a pole leaves none in the pole's branch record (field
    ' 40) either, as in fields 14 and 15.
    <Fact>
    Public Sub RemovedLoadLeavesNoneInTheBranchRecord()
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
        Dim poles As New List(Of Object)
        For Each x As Integer In {0, 30}
            Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
            pole.Layer = "Л2"
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = CStr(poles.Count + 1)
            k.masBLOCK2023(1, 6) = "Магистральная линия"
            k.masBLOCK2023(1, 14) = "10 (3ф.);1" : k.masBLOCK2023(1, 15) = "1"
            k.masBLOCK2023(1, 40) = "3ф*10 (3ф.);1*1*Зажим ответвительный*1*шт."
            k.SOHRAN2023(pole, 1)
            poles.Add(pole)
        Next
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        Dim el = TELREVAN.My.MyProject.Forms.Электрика
        Try
            el.Show()
            el.ComboBox1.SelectedIndex = 0
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el.ComboBox1, {EventArgs.Empty})
            Using d As New TELREVAN.Электрика_нагрузка()
                d.IND = 1
                d.ComboBox1.Items.Add("1")
                d.ComboBox1.SelectedIndex = 0
                d.Show()
                d.Button1.PerformClick()
            End Using
            main.InfoBLOCK2023(poles(1), 501)
            Assert.Equal({"0", "3ф*0*0*Зажим ответвительный*1*шт."}, {main.masBLOCK2023(501, 14), main.masBLOCK2023(501, 40)})
        Finally
            el.Dispose()
        End Try
    End Sub
End Class
