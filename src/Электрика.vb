''' <summary>
''' Electrical calculation of a line: its route segments (DataGridView1 on tab 0 for 0,4 kV,
''' DataGridView11 on tab 1 for 6-10 kV), the lines (circuits) of the route (DataGridView10 and
''' DataGridView101) and every segment of every line in the hidden DataGridView100. Each route
''' row keeps its DataGridView100 row in Cells(0).Tag. A line of the drawing chosen in ComboBox1 or
''' ComboBox11 fills the route with its poles. ELRASCHET computes currents, voltage drop and
''' short-circuit currents into the route grid.
''' </summary>
Public Class Электрика
    Public AcadApp As Object
    Public Activdoc As Object
    Public progIDstr As String = ""
    ''' <summary>Line (circuit) of the route on tab 0 and on tab 1.</summary>
    Public LINIA As Integer = 0
    Public LINIA1 As Integer = 0
    ''' <summary>Ko tables (N, Ko) for lines below 1000 V and from 1000 V.</summary>
    Public MASKO(100, 1) As String
    Public MASKO10(100, 1) As String
    ''' <summary>Nominal voltages of the lines, joined by "^".</summary>
    Public NAPRAIZH As String = ""
    ''' <summary>0 lets the Ko table recalculate at once.</summary>
    Public koff As Integer = 0
    Public DELAY As Integer = 0
    ''' <summary>Correction of the allowed current for the air temperature.</summary>
    Public poprkof As Object = New String(,) {{"-5 и ниже", "1,21"}, {"0", "1,18"}, {"5", "1,14"}, {"10", "1,11"}, {"15", "1,07"}, {"20", "1,04"}, {"25", "1,00"}, {"30", "0,96"}, {"35", "0,92"}, {"40", "0,88"}, {"45", "0,83"}, {"50", "0,78"}}
    ''' <summary>Allowed voltage drop, % and the economic current density, A/mm2.</summary>
    Const DUNORM As Double = 5
    Const JEK As Double = 1.1

    Public Sub New()
        InitializeComponent()
        For p As Integer = 0 To poprkof.GetUpperBound(0)
            ComboBox5.Items.Add(poprkof(p, 0))
        Next
        ComboBox5.Text = "25"
        DataGridView1.Visible = False
        ' The Ko table below 1000 V starts as Form2 fills the same table when it opens.
        Dim ko() As String = "1 1 5 1 6 0,51 9 0,38 12 0,32 15 0,29 18 0,26 24 0,24 40 0,2 60 0,18 100 0,16 200 0,14 400 0,13 600 0,11".Split(" "c)
        For k As Integer = 0 To ko.Length \ 2 - 1
            MASKO(k, 0) = ko(2 * k) : MASKO(k, 1) = ko(2 * k + 1)
        Next
    End Sub

    Private Sub Электрика_Load(sender As Object, e As EventArgs) Handles Me.Load
        progIDstr = Form1.progIDstr
        ЛИНИИ()
    End Sub

    ''' <summary>
    ''' Attaches to the CAD's drawing and lists its lines in ComboBox1 and ComboBox11, chosen as
    ''' Редактор chooses them: the lines stored in the drawing are ticked in Редактор10, whose OK
    ''' sets DELAY; "all" ticked, or no stored lines, lists every layer that holds a pole of either generation.
    ''' </summary>
    Public Sub ЛИНИИ()
        Dim itog As Integer = 0
        Form1.FunCAD(itog, Form1.AcadApp, Form1.Activdoc)
        If itog = 1 Then Exit Sub
        AcadApp = Form1.AcadApp
        Activdoc = Form1.Activdoc
        Text = "Электрический расчёт для файла: " & Activdoc.Name
        DELAY = 0
        Редактор10.Close()
        Редактор10.CheckBox1.Checked = True
        Try
            Dim TT As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", TT)
            For Each s As String In TT.Split("$"c)
                Редактор10.DataGridView100.Rows.Add(True, s.Split("^"c)(1))
            Next
        Catch ex As Exception
        End Try
        If Редактор10.DataGridView100.RowCount > 0 Then
            Редактор10.ShowDialog(Me)
            If DELAY = 0 Then Exit Sub
        End If
        Dim names As New List(Of String)
        If Редактор10.CheckBox1.Checked Or DELAY = 0 Then
            For Each ent As Object In Activdoc.ModelSpace
                If ent.ObjectName = "AcDbBlockReference" AndAlso (ent.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023" Or ent.EffectiveName = "Блок_Опора_Нилед") AndAlso Not names.Contains(ent.Layer) Then names.Add(ent.Layer)
            Next
        Else
            For r As Integer = 0 To Редактор10.DataGridView100.RowCount - 1
                If Редактор10.DataGridView100(0, r).Value = True Then names.Add(Редактор10.DataGridView100(1, r).Value)
            Next
        End If
        ComboBox1.Items.AddRange(names.ToArray)
        ComboBox11.Items.AddRange(names.ToArray)
    End Sub

    ''' <summary>
    ''' The line chosen in ComboBox1 (ComboBox11 on tab 1) becomes the route of the tab: its poles
    ''' as Экспресс_панель.MASSIVPAM lists them, in the order of their numbers, a row a pole. The
    ''' length of a row is the span from the pole before (the first pole, the source, has none), its
    ''' wire the pole's own with the catalogue's data, its load and cos φ those the pole keeps
    ''' (fields 14 and 15 of its record). DataGridView100 then holds this route alone, row r for
    ''' route row r as Электрика_добавить takes them; the pole's row there keeps its handle and line
    ''' type, with which Электрика_нагрузка writes a load back into the pole.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted, ComboBox11.SelectionChangeCommitted
        Try
            Dim grid = ТРАССА()
            Dim lines = If(grid Is DataGridView1, DataGridView10, DataGridView101)
            Dim name As String = sender.SelectedItem
            For Each g As DataGridView In {DataGridView1, DataGridView11, DataGridView10, DataGridView101, DataGridView100}
                g.Rows.Clear()
            Next
            ' The voltages applied were those of the lines cleared: the chosen line takes its tab's nominal one.
            NAPRAIZH = ""
            lines.Rows.Add("1", name)
            ' MASSIVPAM shows its progress window, which its callers close.
            Экспресс_панель.MASSIVPAM(name)
            Form4.Close()
            Dim poles = Экспресс_панель.DataGridView10
            Dim m = Form1.masBLOCK2023
            Dim prev As Integer = -1
            For p As Integer = 0 To poles.RowCount - 1
                If "" & poles(0, p).Tag = "Блок_Опора_Нилед" Then
                    ' An older pole as MASSIVPAM read it takes the fields of a 2023 record: number,
                    ' project, wires, line kind, and the load and cos φ that Электрика_нагрузка
                    ' writes into its attributes 10 and 12.
                    Dim a As Object = poles(17, p).Value
                    Dim v() As Object = {poles(2, p).Value, poles(3, p).Value, poles(8, p).Value, poles(9, p).Value, poles(7, p).Value, a(10).TextString, a(12).TextString}
                    For k As Integer = 0 To 6
                        m(501, {0, 1, 3, 5, 6, 14, 15}(k)) = "" & v(k)
                    Next
                Else
                    Form1.InfoBLOCK2023(Activdoc.HandleToObject(poles(0, p).Value), 501)
                End If
                ' A pole with no load keeps "0" (so Электрика_нагрузка writes a load deleted): no entry.
                If m(501, 14) = "0" Then m(501, 14) = "" : m(501, 15) = ""
                Dim r As Integer = grid.Rows.Add()
                Dim ii As Integer = DataGridView100.Rows.Add()
                grid.Item(0, r).Value = m(501, 0) & m(501, 1)
                grid.Item(0, r).Tag = ii
                grid.Item(1, r).Value = m(501, 14).Split("^"c)(0).Split(";"c)(0)
                grid.Item(2, r).Value = m(501, 15).Split("^"c)(0)
                ' A subscriber branch (Tag 1, as Электрика_нагрузки takes it) is a side row of its own span;
                ' a pole of the line takes the span of the line's pole before it.
                Dim otv As Boolean = m(501, 6) = "Ответвительная линия"
                ' It shows "--/--" as Электрика_нагрузка shows a subscriber's own load, which the load
                ' distribution then leaves as it is.
                If otv Then grid.Item(1, r).Value = "--/--" : grid.Item(2, r).Value = "--/--"
                grid.Item(3, r).Value = If(otv, poles(16, p).Value, If(prev < 0, "0", poles(16, prev).Value))
                If Not otv Then prev = p
                grid.Item(8, r).Value = m(501, 3)
                grid.Item(8, r).Tag = If(otv, 1, 0)
                ПРОВОД(grid, r, m(501, 5).Split(";"c)(0).Trim)
                grid.Item(20, r).Value = My.Resources.delete
                grid.Item(20, r).ToolTipText = "Удалить участок..."
                DataGridView100.Item(0, ii).Value = poles(0, p).Value
                DataGridView100.Item(3, ii).Value = grid.Item(0, r).Value
                DataGridView100.Item(4, ii).Value = name
                DataGridView100.Item(7, ii).Value = m(501, 6)
                DataGridView100.Item(18, ii).Value = m(501, 14)
                DataGridView100.Item(18, ii).ToolTipText = m(501, 14)
                DataGridView100.Item(20, ii).Value = m(501, 15)
                DataGridView100.Item(20, ii).ToolTipText = m(501, 15)
            Next
            grid.Visible = True
            ELRASCHET()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Under Mono a line chosen with the arrow keys in the closed list raises no SelectionChangeCommitted:
    ''' a key that leaves another line chosen than the tab's route reads that line the same way.
    ''' </summary>
    Private Sub ComboBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyUp, ComboBox11.KeyUp
        Dim lines = If(sender Is ComboBox1, DataGridView10, DataGridView101)
        If sender.SelectedIndex >= 0 AndAlso Not sender.DroppedDown AndAlso (lines.RowCount = 0 OrElse "" & lines.Item(1, 0).Value <> sender.SelectedItem) Then ComboBox1_SelectionChangeCommitted(sender, e)
    End Sub

    ''' <summary>A wire and its data from the catalogue into a route row, as Электрика_добавить takes them.</summary>
    Private Sub ПРОВОД(ByVal grid As DataGridView, ByVal r As Integer, ByVal wire As String)
        grid.Item(4, r).Value = wire
        Dim base = Первоначальная_База.DataGridView5
        For n As Integer = 0 To base.RowCount - 1
            If base.Item(1, n).Value & " " & base.Item(2, n).Value = wire Then
                grid.Item(5, r).Value = base.Item(12, n).Value
                grid.Item(6, r).Value = base.Item(13, n).Value
                grid.Item(15, r).Value = base.Item(11, n).Value
                grid.Item(9, r).Value = base.Item(25, n).Value
                grid.Item(10, r).Value = base.Item(26, n).Value
                grid.Item(7, r).Value = Format(ЧИСЛО(base.Item(14, n).Value) * ЧИСЛО(poprkof(Math.Max(ComboBox5.SelectedIndex, 0), 1)), "0.0")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The route grid of the active tab.</summary>
    Public Function ТРАССА() As DataGridView
        If TabControl1.SelectedIndex = 0 Then Return DataGridView1
        Return DataGridView11
    End Function

    Private Shared Function ЧИСЛО(ByVal v As Object) As Double
        Try
            Dim s As String = CStr(v).Trim.Replace(",", ".")
            Dim m = System.Text.RegularExpressions.Regex.Match(s, "^-?[0-9]+(\.[0-9]+)?")
            If m.Success Then Return Double.Parse(m.Value, Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Load of a route row for the current line: P in kW, its phase (0 for three-phase, else 1-3)
    ''' and cos φ. DataGridView100 columns 18 and 20 hold "P (3ф.);n" and cos φ per line, "^"-joined.
    ''' </summary>
    Public Function НАГРУЗКА(ByVal row As Integer, ByRef faza As Integer, ByRef cosf As Double) As Double
        Dim grid = ТРАССА()
        Dim nomer As Integer = If(TabControl1.SelectedIndex = 0, LINIA, LINIA1) + 1
        Dim text As String = "" & grid.Item(1, row).Value
        Dim cosText As String = "" & grid.Item(2, row).Value
        Try
            Dim ii As Integer = grid.Item(0, row).Tag
            Dim loads() As String = ("" & DataGridView100.Item(18, ii).Value).Split("^"c)
            Dim coss() As String = ("" & DataGridView100.Item(20, ii).Value).Split("^"c)
            For k As Integer = 0 To loads.Length - 1
                If loads(k).EndsWith(";" & nomer) Or (loads.Length = 1 And loads(k) <> "") Then
                    text = loads(k)
                    If k < coss.Length Then cosText = coss(k)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        faza = 0
        If text.Contains("1ф.№1") Then faza = 1
        If text.Contains("1ф.№2") Then faza = 2
        If text.Contains("1ф.№3") Then faza = 3
        cosf = ЧИСЛО(cosText)
        If cosf <= 0 Or cosf > 1 Then cosf = 1
        Return ЧИСЛО(text)
    End Function

    ''' <summary>
    ''' Ko for N loads, read from the table as Form2 reads the same table: a row's Ko up to its N, the
    ''' last row's beyond it, linear between two rows; 1 with no table.
    ''' </summary>
    Public Function КО(ByVal n As Integer, ByVal un As Double) As Double
        Dim t(,) As String = If(un < 1000, MASKO, MASKO10)
        For i As Integer = 0 To 99
            If t(i, 0) = "" Or t(i, 1) = "" Then Exit For
            Dim n0 As Double = ЧИСЛО(t(i, 0)), k0 As Double = ЧИСЛО(t(i, 1))
            If n <= n0 Or t(i + 1, 0) = "" Then Return k0
            If n < ЧИСЛО(t(i + 1, 0)) Then Return k0 + (ЧИСЛО(t(i + 1, 1)) - k0) * (n - n0) / (ЧИСЛО(t(i + 1, 0)) - n0)
        Next
        Return 1
    End Function

    ''' <summary>The nominal voltage of the current line, from NAPRAIZH; 380 V, or 10 kV on tab 1, when unset.</summary>
    Public Function НАПРЯЖЕНИЕ() As Double
        Dim mas() As String = NAPRAIZH.Split("^"c)
        Dim lin As Integer = If(TabControl1.SelectedIndex = 0, LINIA, LINIA1)
        If lin < mas.Length AndAlso ЧИСЛО(mas(lin)) > 0 Then Return ЧИСЛО(mas(lin))
        Return If(TabControl1.SelectedIndex = 0, 380, 10000)
    End Function

    ''' <summary>
    ''' Calculates the route of the active tab, source first. Going from the far end, the loads
    ''' downstream of each segment give its phase currents (Ko applied by the number of loads on the
    ''' phase); the drop √3·I·L·(Ro·cos φ + Xo·sin φ) adds up from the source; the one-phase short-circuit
    ''' current at the segment's end is Uф over the loop impedance of the line to it.
    ''' Results: 11 Iрасч, 12 Iкз, 13 Sэк, 14 dU %, 16 cos φ, 17 phase currents, 19 U at the end.
    ''' </summary>
    Public Sub ELRASCHET()
        Try
            Dim grid = ТРАССА()
            Dim n As Integer = grid.RowCount
            If n = 0 Then Exit Sub
            Dim un As Double = НАПРЯЖЕНИЕ()
            Dim uf As Double = un / Math.Sqrt(3)
            ' The line's row shows the nominal voltage the calculation takes.
            Dim lines = If(grid Is DataGridView1, DataGridView10, DataGridView101)
            Dim lin As Integer = If(grid Is DataGridView1, LINIA, LINIA1)
            If lin < lines.RowCount Then lines.Item(2, lin).Value = CStr(un)

            Dim I(n - 1, 2) As Double
            Dim cosr(n - 1) As Double
            Dim p1, p2, p3, pc, ps As Double
            ' Loads on each phase, a three-phase load on all three, as Form2 counts them for Ko.
            Dim count(2) As Integer
            For r As Integer = n - 1 To 0 Step -1
                Dim faza As Integer
                Dim cosf As Double
                Dim p As Double = НАГРУЗКА(r, faza, cosf)
                If p > 0 Then
                    For k As Integer = 0 To 2
                        If faza = 0 Or faza = k + 1 Then count(k) += 1
                    Next
                    pc += p * cosf
                    ps += p
                    If faza = 0 Then
                        p1 += p / 3 : p2 += p / 3 : p3 += p / 3
                    ElseIf faza = 1 Then
                        p1 += p
                    ElseIf faza = 2 Then
                        p2 += p
                    Else
                        p3 += p
                    End If
                End If
                Dim c As Double = If(ps > 0, pc / ps, 1)
                cosr(r) = c
                I(r, 0) = p1 * КО(count(0), un) * 1000 / (uf * c)
                I(r, 1) = p2 * КО(count(1), un) * 1000 / (uf * c)
                I(r, 2) = p3 * КО(count(2), un) * 1000 / (uf * c)
                If grid.Item(8, r).Tag = 1 Then
                    ' A subscriber branch carries its own load alone, which the line's rows before it add.
                    For k As Integer = 0 To 2
                        I(r, k) = If(faza = 0 Or faza = k + 1, If(faza = 0, p / 3, p) * 1000 / (uf * cosf), 0)
                    Next
                    cosr(r) = cosf
                End If
            Next

            Dim du As Double = 0
            Dim zr As Double = 0
            Dim zx As Double = 0
            For r As Integer = 0 To n - 1
                Dim l As Double = ЧИСЛО(grid.Item(3, r).Value) / 1000
                Dim ro As Double = ЧИСЛО(grid.Item(5, r).Value)
                Dim xo As Double = ЧИСЛО(grid.Item(6, r).Value)
                Dim ip As Double = Math.Max(I(r, 0), Math.Max(I(r, 1), I(r, 2)))
                Dim c As Double = cosr(r)
                Dim du0 As Double = du, zr0 As Double = zr, zx0 As Double = zx
                du += Math.Sqrt(3) * ip * l * (ro * c + xo * Math.Sqrt(1 - c * c))
                ' The phase-neutral loop at the phase's Ro and Xo: columns 9 and 10 hold the catalogue's
                ' numbers of main and connecting wires (as Form2 names them), not resistances.
                zr += 2 * l * ro
                zx += 2 * l * xo
                Dim zp As Double = Math.Sqrt(zr * zr + zx * zx)
                Dim duP As Double = du / un * 100

                grid.Item(11, r).Value = Format(ip, "0.00")
                grid.Item(12, r).Value = If(zp > 0, Format(uf / zp / 1000, "0.000"), "")
                grid.Item(13, r).Value = Format(ip / JEK, "0.00")
                grid.Item(14, r).Value = Format(duP, "0.00")
                grid.Item(16, r).Value = Format(c, "0.00")
                grid.Item(17, r).Value = Format(I(r, 0), "0.00") & "^" & Format(I(r, 1), "0.00") & "^" & Format(I(r, 2), "0.00")
                grid.Item(19, r).Value = Format(un - du, "0.0")
                Dim idop As Double = ЧИСЛО(grid.Item(7, r).Value)
                grid.Item(11, r).Style.BackColor = If(idop > 0 And ip > idop, Color.Red, grid.Item(10, r).Style.BackColor)
                grid.Item(11, r).ToolTipText = "Iдоп должно быть > Iрасч"
                grid.Item(14, r).Style.BackColor = If(duP > DUNORM, Color.Red, grid.Item(10, r).Style.BackColor)
                grid.Item(14, r).ToolTipText = "ΔU должно быть < " & DUNORM & " %"
                ' The line goes on from its pole before a subscriber branch.
                If grid.Item(8, r).Tag = 1 Then du = du0 : zr = zr0 : zx = zx0
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lists the route rows, wires and lines in the add-segment dialog and shows it: not on a tab with
    ''' no route while the other tab holds one, where the dialog has no pole to add next to.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            Dim grid = ТРАССА()
            If grid.RowCount = 0 And DataGridView1.RowCount + DataGridView11.RowCount > 0 Then Exit Sub
            Dim f As New Электрика_добавить
            For r As Integer = 0 To grid.RowCount - 1
                f.ComboBox1.Items.Add(grid.Item(0, r).Value)
            Next
            If f.ComboBox1.Items.Count > 0 Then f.ComboBox1.SelectedIndex = f.ComboBox1.Items.Count - 1
            f.ComboBox2.SelectedIndex = 1
            For w As Integer = 0 To Первоначальная_База.DataGridView5.RowCount - 1
                f.ComboBox3.Items.Add(Первоначальная_База.DataGridView5.Item(1, w).Value + " " + Первоначальная_База.DataGridView5.Item(2, w).Value)
            Next
            Dim lines = If(TabControl1.SelectedIndex = 0, DataGridView10, DataGridView101)
            For l As Integer = 0 To Math.Max(lines.RowCount, 1) - 1
                f.DataGridView4.Rows.Add()
                f.DataGridView4.Item(0, l).Value = CStr(l + 1)
            Next
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the load distribution dialog for the rows of the route. It reads a row's loads and
    ''' cos φ, all lines "^"-joined, from the Tags of cells 1 and 2: they are handed on from the
    ''' row's DataGridView100 columns 18 and 20, where the line's poles and the add dialog keep them.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            Dim grid = ТРАССА()
            If grid.RowCount = 0 Then Exit Sub
            For r As Integer = 0 To grid.RowCount - 1
                grid.Item(1, r).Tag = "" & DataGridView100.Item(18, grid.Item(0, r).Tag).Value
                grid.Item(2, r).Tag = "" & DataGridView100.Item(20, grid.Item(0, r).Tag).Value
            Next
            Dim f As New Электрика_нагрузки
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Lists the lines with their voltages in the voltage dialog.</summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            Dim f As New Электрика_напряжение
            Dim mas() As String = NAPRAIZH.Split("^"c)
            Dim lines = If(TabControl1.SelectedIndex = 0, DataGridView10, DataGridView101)
            For l As Integer = 0 To Math.Max(lines.RowCount, 1) - 1
                f.DataGridView4.Rows.Add()
                f.DataGridView4.Item(0, l).Value = CStr(l + 1)
                f.DataGridView4.Item(1, l).Value = If(l < lines.RowCount, lines.Item(1, l).Value, If(TabControl1.SelectedIndex = 0, ComboBox1.Text, ComboBox11.Text))
                f.DataGridView4.Item(2, l).Value = If(l < mas.Length AndAlso mas(l) <> "", mas(l), If(TabControl1.SelectedIndex = 0, "380", "10000"))
            Next
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Shows the Ko table of the active tab's voltage.</summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            Dim f As New Электрика_Ко
            f.VID = 1
            f.Napr = If(TabControl1.SelectedIndex = 0, 380, 10000)
            For i As Integer = 0 To 100
                Dim nn As String = If(f.Napr < 1000, MASKO(i, 0), MASKO10(i, 0))
                If nn = "" Then Exit For
                f.DataGridView1.Rows.Add()
                f.DataGridView1.Item(0, i).Value = nn
                f.DataGridView1.Item(1, i).Value = If(f.Napr < 1000, MASKO(i, 1), MASKO10(i, 1))
            Next
            ' The table's grid adds rows only from a row's add icon: an empty table opens with Ko 1, as КО takes it.
            If f.DataGridView1.RowCount = 0 Then f.DataGridView1.Rows.Add("1", "1")
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ELRASCHET()
    End Sub

    ''' <summary>
    ''' Hands the results of the route, one row a pole of the drawing, to the results window, as its
    ''' leaders read them: "= value" after the name, and the nominal U from which it takes dU.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            Dim grid = ТРАССА()
            Dim f As New Электрика_Результаты
            f.Text = Text
            For r As Integer = 0 To grid.RowCount - 1
                ' Only a pole of the drawing has a handle to put a leader at: an added segment has none.
                Dim h As String = ""
                Try
                    h = "" & DataGridView100.Item(0, grid.Item(0, r).Tag).Value
                Catch ex As Exception
                End Try
                If h = "" Then Continue For
                Dim k As Integer = f.DataGridView1.Rows.Add()
                f.DataGridView1.Item(0, k).Value = False
                f.DataGridView1.Item(1, k).Value = grid.Item(0, r).Value
                f.DataGridView1.Item(2, k).Value = h
                f.DataGridView1.Item(3, k).Value = ""
                f.DataGridView1.Item(4, k).Value = "= " & grid.Item(11, r).Value
                f.DataGridView1.Item(5, k).Value = "= " & grid.Item(14, r).Value
                f.DataGridView1.Item(6, k).Value = "= " & grid.Item(12, r).Value
                f.DataGridView1.Item(7, k).Value = CStr(НАПРЯЖЕНИЕ())
            Next
            f.Show(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A click on the load of a segment opens its load dialog; a click on column 20 deletes the
    ''' segment with its DataGridView100 row and recalculates.
    ''' </summary>
    Private Sub DataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick, DataGridView11.CellClick
        Try
            Dim grid As DataGridView = sender
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex = 20 Then
                If MsgBox("Удалить участок?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.SystemModal, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
                Dim ii As Integer = grid.Item(0, e.RowIndex).Tag
                grid.Rows.RemoveAt(e.RowIndex)
                DataGridView100.Rows.RemoveAt(ii)
                ' Added segments are numbered again as Электрика_добавить numbers them; a pole keeps its number.
                Dim y As Integer = 0
                For r As Integer = 0 To grid.RowCount - 1
                    If grid.Item(0, r).Tag > ii Then grid.Item(0, r).Tag = grid.Item(0, r).Tag - 1
                    If CStr(grid.Item(0, r).Value).Contains("Участок №") Then y += 1 : grid.Item(0, r).Value = "Участок №" & y
                Next
                ELRASCHET()
            ElseIf e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                Dim f As New Электрика_нагрузка
                f.IND = e.RowIndex
                f.NAGR = "" & DataGridView100.Item(18, grid.Item(0, e.RowIndex).Tag).Value
                f.KOS = "" & DataGridView100.Item(20, grid.Item(0, e.RowIndex).Tag).Value
                Dim lines = If(grid Is DataGridView1, DataGridView10, DataGridView101)
                For l As Integer = 0 To Math.Max(lines.RowCount, 1) - 1
                    f.ComboBox1.Items.Add(CStr(l + 1))
                Next
                f.ComboBox1.SelectedIndex = If(grid Is DataGridView1, LINIA, LINIA1)
                f.ShowDialog(Me)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The delete icons of column 20 are shown as bitmaps, which Mono's image cell can paint.</summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting, DataGridView11.CellFormatting
        If TypeOf e.Value Is Icon Then e.Value = DirectCast(e.Value, Icon).ToBitmap() : e.FormattingApplied = True
    End Sub

    ''' <summary>The air temperature corrects the allowed current of every row's wire, as when it was taken.</summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        For r As Integer = 0 To ТРАССА().RowCount - 1
            ПРОВОД(ТРАССА(), r, "" & ТРАССА().Item(4, r).Value)
        Next
        ELRASCHET()
    End Sub
End Class
