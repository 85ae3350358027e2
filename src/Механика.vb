''' <summary>
''' Mechanical calculation of a line. DataGridView2P (profile) and DataGridView1P (poles) are
''' turned: a row is a parameter, an odd column a pole and the even column between two poles
''' their span (row 8 its length, row 7 the numbers of its wires). DataGridView8/8P list the wires
''' of the line and MASPROVODP holds their data, "^"-joined: 0 mass kg/km, 1 diameter, 2 section,
''' 3 neutral section, 4-6 temperatures, 7 modulus, 8 expansion, 9 strength kN, 10 Gmax MPa,
''' 11 G at mean temperature, 14 kind, 15 mark, 16 sag in m. PROVOD1 and PROVOD2 hold the wires
''' of the pole in column stolbec and of the next pole, "type*H*S*n" records, sides joined by "^".
''' </summary>
Public Class Механика
    Public Activdoc As Object
    ''' <summary>The profile the profile editor works on. Dropped (Nothing), the editor left open on it
    ''' closes, so that "Профиль..." starts it again on the profile built anew.</summary>
    Public Property Activdoc99 As Object
        Get
            Return _Activdoc99
        End Get
        Set(value As Object)
            _Activdoc99 = value
            If value Is Nothing Then Array.ForEach(OwnedForms.OfType(Of Механика_редактор_профиля).ToArray, Sub(f) f.Close())
        End Set
    End Property
    Private _Activdoc99 As Object
    Public MASPROVODP(100) As String
    Public MAScolor(5, 1)
    Public MOZHNO As Integer = 0
    ''' <summary>Edition of the rules the project follows; below 7 the older wind floor applies.</summary>
    Public PROEKTP As Integer = 7
    Public PROVOD1 As String = ""
    Public PROVOD2 As String = ""
    ''' <summary>Row of DataGridView5R and column of DataGridView1P of the pole whose wires are set.</summary>
    Public rr As Integer = 0
    Public stolbec As Integer = 1
    ''' <summary>Layer list and flags of the ground-mark dialog (Профиль_отметка). The list is the one
    ''' the dialog saved last (Профильслой); at that setting's default, the same three layers.</summary>
    Public Sloy As String = If(My.Settings.Профильслой = CStr(My.Settings.Properties("Профильслой").DefaultValue), "Горизонтали" & vbCrLf & "Колодцы" & vbCrLf & "Фонтаны", My.Settings.Профильслой)
    Public DA As String = "0"
    Public VNssilka As String = "0"
    Public TriTochki As String = "0"
    Public Filtr As String = "0"
    Public YAcheyka As String = "0"
    Public CHEREZ As String = "0"

    Public Sub New()
        InitializeComponent()
        ComboBox7.SelectedIndex = 0
        ComboBox8.SelectedIndex = 0
        ComboBox29P.SelectedIndex = 0
        ComboBox50P.SelectedIndex = 0
        Dim ПАРАМ As String() = {"Опора", "ПК", "Тип опоры", "Марка", "Анкерная (А)", "Провода на опоре", "-", "Провода в пролете", "Длина пролета, м", "-", "-", "-", "Отметка, м", "Пересечения", "Закрепление"}
        For i As Integer = 0 To ПАРАМ.Length - 1
            DataGridView2P.Item(0, i).Value = ПАРАМ(i)
            DataGridView1P.Item(0, i).Value = ПАРАМ(i)
        Next
    End Sub

    Private Shared Function ЧИСЛО(ByVal v As Object) As Double
        Try
            Return Double.Parse(CStr(v).Trim.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores the wires set for the pole in column stolbec (PROVOD1, and PROVOD2 for the next pole)
    ''' and restates its row rr of the results: the pole and its number of wires. The checks of
    ''' that row are left for the next run of the calculation.
    ''' </summary>
    Public Sub OBNOVITRASCHET()
        Try
            For Each grid As DataGridView In {DataGridView1P, DataGridView2P}
                grid.Item(stolbec, 5).Tag = PROVOD1
                If PROVOD2 <> "" And stolbec + 2 < grid.ColumnCount Then grid.Item(stolbec + 2, 5).Tag = PROVOD2
            Next
            While DataGridView5R.RowCount <= rr
                DataGridView5R.Rows.Add()
            End While
            Dim n As Integer = 0
            For Each side As String In PROVOD1.Split("^"c)
                If side <> "" Then n += side.Split("*"c).Length \ 4
            Next
            DataGridView5R.Item(0, rr).Value = DataGridView1P.Columns(stolbec).HeaderText
            DataGridView5R.Item(1, rr).Value = CStr(n)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the line can be calculated: poles in the profile, a ground mark, span lengths,
    ''' and the data of every wire. The first fault found is returned in text_err.
    ''' </summary>
    Public Sub PROVERKIRASCHETALINIA(ByRef text_err As String)
        text_err = ""
        If DataGridView2P.ColumnCount < 4 Then
            text_err = "В профиле нет пролёта!!!"
            Exit Sub
        End If
        If Not Double.TryParse(TextBox18.Text.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Nothing) Then
            text_err = "Не задана отметка земли!!!"
            Exit Sub
        End If
        For c As Integer = 2 To DataGridView2P.ColumnCount - 1 Step 2
            If ЧИСЛО(DataGridView2P.Item(c, 8).Value) <= 0 Then
                text_err = "Не задана длина пролёта " & DataGridView2P.Columns(c - 1).HeaderText & " - " & DataGridView2P.Columns(c + 1).HeaderText & "!!!"
                Exit Sub
            End If
        Next
        For i As Integer = 0 To DataGridView8P.RowCount - 1
            If ("" & MASPROVODP(i)).Split("^"c).Length < 17 Then
                text_err = "Не заданы данные провода: " & DataGridView8P.Item(1, i).Value & "!!!"
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the wires of each span between columns v1 and v2. A wire strung in an anchor section
    ''' with the sag f that the section's first pole holds (row 16, as СТРЕЛЫ or the profile editor
    ''' set it) in the section's longest span Lmax (ПРОЛЕТ) has in a span L of the section the sag
    ''' f·(L/Lmax)² and the stress γ·L²/(8·f) under the load the sag is reckoned with (ГАММА).
    ''' Above the allowed stress (field 10, or 40 % of the breaking stress) vozvrat is 1, else 0.
    ''' A row of DataGridView5R per span and wire; the span's first pole column gets the stresses
    ''' (rows 19, 21 … 29) and loads (20 … 30) of its wires, "^"-joined, one pair per mode of
    ''' ComboBox50P, that the profile editor draws the sag curves from.
    ''' </summary>
    Public Sub RASCHETPROVOD1(ByVal v1 As Integer, ByVal v2 As Integer, ByRef vozvrat As Integer)
        vozvrat = 0
        Try
            DataGridView5R.Rows.Clear()
            For c As Integer = Math.Max(v1, 1) To Math.Min(v2, DataGridView2P.ColumnCount - 1)
                If c Mod 2 = 1 Then Continue For
                Dim l As Double = ЧИСЛО(DataGridView2P.Item(c, 8).Value)
                Dim a As Integer = c - 1
                While a > 1 AndAlso DataGridView2P.Item(a, 4).Value <> "А"
                    a -= 2
                End While
                Dim lmax As Double = ПРОЛЕТ(a)
                Dim held() As String = ("" & DataGridView2P.Item(a, 16).Tag & "^").Split("^"c)(1).Split("*"c)
                Dim sig(DataGridView8P.RowCount - 1), gam(DataGridView8P.RowCount - 1) As String
                For i As Integer = 0 To DataGridView8P.RowCount - 1
                    Dim f() As String = ("" & MASPROVODP(i)).Split("^"c)
                    If f.Length < 17 Or l <= 0 Then Continue For
                    Dim s As Double = If(ЧИСЛО(f(3)) > 0, ЧИСЛО(f(3)), ЧИСЛО(f(2)))
                    Dim sag As Double = ЧИСЛО(If(i < held.Length, held(i), "")) * (l / lmax) ^ 2
                    If s <= 0 Or sag <= 0 Then Continue For
                    Dim g As Double = ГАММА(f, s)
                    Dim sigma As Double = g * l * l / (8 * sag)
                    sig(i) = CStr(sigma) : gam(i) = CStr(g)
                    Dim dop As Double = ЧИСЛО(f(10))
                    If dop <= 0 Then dop = 0.4 * ЧИСЛО(f(9)) * 1000 / s
                    Dim r As Integer = DataGridView5R.Rows.Add()
                    DataGridView5R.Item(0, r).Value = DataGridView2P.Columns(c - 1).HeaderText & " - " & DataGridView2P.Columns(c + 1).HeaderText & ": " & f(15)
                    DataGridView5R.Item(1, r).Value = "L = " & Format(l, "0.0") & " м, f = " & Format(sag, "0.00") & " м"
                    DataGridView5R.Item(2, r).Value = Format(sigma, "0.00")
                    DataGridView5R.Item(3, r).Value = Format(dop, "0.00")
                    DataGridView5R.Item(4, r).Value = If(sigma > dop, "Превышено!", "Норма")
                    If sigma > dop Then vozvrat = 1
                Next
                For r As Integer = 19 To 29 Step 2
                    DataGridView2P.Item(c - 1, r).Value = String.Join("^", sig)
                    DataGridView2P.Item(c - 1, r + 1).Value = String.Join("^", gam)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The load per metre and mm² of the carrying section S (the neutral of a self-supporting
    ''' wire, field 3, else field 2) under the climate of the window: the weight 9,81·m/1000 and
    ''' the wind W·d/1000 (W from TextBox5, or v²/1,6 from TextBox4).
    ''' </summary>
    Private Function ГАММА(ByVal f() As String, ByVal s As Double) As Double
        Dim w As Double = If(TextBox5.Text = "", ЧИСЛО(TextBox4.Text) ^ 2 / 1.6, ЧИСЛО(TextBox5.Text))
        Return Math.Sqrt((9.81 * ЧИСЛО(f(0)) / 1000) ^ 2 + (w * ЧИСЛО(f(1)) / 1000) ^ 2) / s
    End Function

    ''' <summary>
    ''' Fills the allowed stress (field 10, 40 % of the breaking stress of the carrying section)
    ''' of each wire, and the sags each anchor section holds, from the first pole or an anchor pole
    ''' ("А" in row 4) to the next one or the last pole: in the Tag of row 16 of its poles, sides
    ''' "left^right", each the sags of the wires "*"-joined, as the profile editor's rebuild reads and
    ''' keeps them. A wire with no sag in its section takes its own (field 16) where one is set,
    ''' else under the load ГАММА it is strung at no more than its allowed stress in the section's
    ''' longest span Lmax (ПРОЛЕТ), f = γ·Lmax²/(8·Gmax) rounded up to the millimetre.
    ''' </summary>
    Public Sub СТРЕЛЫ()
        Dim a As Integer = 1
        For c As Integer = 1 To DataGridView2P.ColumnCount - 1 Step 2
            If c > 1 And c < DataGridView2P.ColumnCount - 1 And DataGridView2P.Item(c, 4).Value <> "А" Then Continue For
            Dim held() As String = ("" & DataGridView2P.Item(a, 16).Tag & "^").Split("^"c)(1).Split("*"c)
            Dim sags(DataGridView8P.RowCount - 1) As String
            For i As Integer = 0 To DataGridView8P.RowCount - 1
                Dim f() As String = ("" & MASPROVODP(i)).Split("^"c)
                If f.Length < 17 Then Continue For
                sags(i) = If(i < held.Length AndAlso ЧИСЛО(held(i)) > 0, held(i), f(16))
                Dim s As Double = If(ЧИСЛО(f(3)) > 0, ЧИСЛО(f(3)), ЧИСЛО(f(2)))
                If s <= 0 Or ЧИСЛО(f(9)) <= 0 Then Continue For
                Dim dop As Double = 0.4 * ЧИСЛО(f(9)) * 1000 / s
                f(10) = Format(dop, "0.00")
                If ЧИСЛО(sags(i)) <= 0 And c > 1 Then sags(i) = Format(Math.Ceiling(ГАММА(f, s) * ПРОЛЕТ(a) ^ 2 / (8 * dop) * 1000) / 1000, "0.000")
                MASPROVODP(i) = String.Join("^", f)
            Next
            For k As Integer = a To c Step 2
                Dim t() As String = ("" & DataGridView2P.Item(k, 16).Tag & "^").Split("^"c)
                DataGridView2P.Item(k, 16).Tag = If(k = a, t(0), String.Join("*", sags)) & "^" & If(k = c, t(1), String.Join("*", sags))
            Next
            a = c
        Next
    End Sub

    ''' <summary>The profile grid and the poles grid hold the same line: a value set in one (typed, or
    ''' by the profile editor, which writes DataGridView2P) is set in the other, whose marks, spans and
    ''' heights the pole editor and the loads read (DataGridView1P). A value typed in (its cell in
    ''' edit mode) makes "Профиль..." build the profile again; the profile editor's do not.</summary>
    Private Sub DataGridView_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2P.CellValueChanged, DataGridView1P.CellValueChanged
        Dim other As DataGridView = If(sender Is DataGridView2P, DataGridView1P, DataGridView2P)
        If e.ColumnIndex < 1 Or e.RowIndex < 0 Or e.ColumnIndex >= other.ColumnCount Or e.RowIndex >= other.RowCount Then Exit Sub
        If CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).IsInEditMode Then Activdoc99 = Nothing
        Dim v As Object = CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Value
        If Not Equals(other.Item(e.ColumnIndex, e.RowIndex).Value, v) Then other.Item(e.ColumnIndex, e.RowIndex).Value = v
    End Sub

    ''' <summary>The longest span of the anchor section that begins at the pole in column a, up to
    ''' the next anchor pole ("А" in row 4) or the last pole.</summary>
    Private Function ПРОЛЕТ(ByVal a As Integer) As Double
        Dim lmax As Double = 0
        For c As Integer = a + 1 To DataGridView2P.ColumnCount - 2 Step 2
            lmax = Math.Max(lmax, ЧИСЛО(DataGridView2P.Item(c, 8).Value))
            If DataGridView2P.Item(c + 1, 4).Value = "А" Then Exit For
        Next
        Return lmax
    End Function

    ''' <summary>Adds a pole column, and before it the span from the last pole (50 m). The Tag of row 2,
    ''' the height factor of the wind pressure on the pole (qn of Механика_нагрузки), starts at 1.
    ''' The profile built before lacks the pole: "Профиль..." builds it again.</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Activdoc99 = Nothing
        Try
            Dim n As Integer = DataGridView2P.ColumnCount \ 2 + 1
            For Each grid As DataGridView In {DataGridView2P, DataGridView1P}
                If grid.ColumnCount > 1 Then
                    Dim span = grid.Columns.Add("", "Пролет")
                    grid.Item(span, 8).Value = "50"
                    grid.Item(span, 7).Value = ""
                    For w As Integer = 1 To DataGridView8P.RowCount
                        grid.Item(span, 7).Value = grid.Item(span, 7).Value & If(w > 1, ",", "") & w
                    Next
                End If
                Dim c = grid.Columns.Add("", "Оп." & n)
                grid.Item(c, 0).Value = "Оп." & n
                grid.Item(c, 0).Tag = ""
                grid.Item(c, 2).Value = ""
                grid.Item(c, 3).Value = ""
                grid.Item(c, 14).Value = ""
                grid.Item(c, 2).Tag = "1"
                grid.Item(c, 4).Value = If(n = 1, "А", "")
                grid.Item(c, 5).Tag = ""
                grid.Item(c, 12).Value = TextBox18.Text
                grid.Item(c, 13).Tag = "0"
                grid.Item(c, 17).Tag = ""
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The profile is drawn at the window's scales above its ground mark (TextBox18), and the
    ''' profile editor reads it at those it finds: with others set, "Профиль..." builds it again.</summary>
    Private Sub Масштаб_Changed(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, TextBox18.TextChanged
        Activdoc99 = Nothing
    End Sub

    Const БЛОК As String = "Блок_ЛЭП_ПРО_Опора2023"
    Const НИЛЕД As String = "Блок_Опора_Нилед"

    ''' <summary>
    ''' The window works on the drawing of the main window (Activdoc): it takes the picks and holds
    ''' the line's pole blocks; the profile editor works on the profile built from them
    ''' (Activdoc99, ПРОФИЛЬ). ComboBox11 lists the layers that hold poles, a line each.
    ''' </summary>
    Private Sub Механика_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Activdoc = Form1.Activdoc
            Dim ms As Object = Activdoc.ModelSpace
            For i As Integer = 0 To ms.Count - 1
                If (ms.Item(i).EffectiveName = БЛОК Or ms.Item(i).EffectiveName = НИЛЕД) AndAlso Not ComboBox11.Items.Contains(ms.Item(i).Layer) Then ComboBox11.Items.Add(ms.Item(i).Layer)
            Next
            If ComboBox11.Items.Count > 0 Then ComboBox11.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the line of layer ComboBox11: a pole column per block in drawing order (number
    ''' ОПОРА6 as header, handle in the Tag of row 0, its catalogue project in row 2 and type ОПОРА5 in row 3, "А" in row 4 for an
    ''' anchor pole, its first post in row 14 and that post's height (Hст, m) in row 6), the span between two poles in row 8, and the wires of the first pole (ОПОРА3, "х(марка)") in DataGridView8,
    ''' 8P and 81, with their catalogue data (Первоначальная_База.DataGridView5) in MASPROVODP.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Try
            Activdoc99 = Nothing
            For Each grid As DataGridView In {DataGridView2P, DataGridView1P}
                While grid.ColumnCount > 1
                    grid.Columns.RemoveAt(1)
                End While
            Next
            For Each grid As DataGridView In {DataGridView8, DataGridView8P, DataGridView81}
                grid.Rows.Clear()
            Next
            Dim ms As Object = Activdoc.ModelSpace
            Dim p0() As Double = Nothing
            For i As Integer = 0 To ms.Count - 1
                Dim b As Object = ms.Item(i)
                If (b.EffectiveName <> БЛОК And b.EffectiveName <> НИЛЕД) OrElse b.Layer <> ComboBox11.Text Then Continue For
                Dim att As Object = b.GetAttributes
                ' An older pole keeps "{\L number}\P type" in attribute 1 and its wires in attribute 0,
                ' listed by OBRVIN as the main window reads them.
                Dim nt() As String = {att(6).TextString, att(5).TextString}
                Dim wires As String = ""
                If b.EffectiveName = НИЛЕД Then
                    nt = (att(1).TextString.Replace("{\L", "").Replace("}", "") & "\P").Split({"\P"}, StringSplitOptions.None)
                    Form1.OBRVIN(att, att(2).TextString, wires)
                End If
                If DataGridView8.RowCount = 0 Then
                    Dim names = System.Text.RegularExpressions.Regex.Matches(att(3).TextString, "\(([^()]+)\)").Cast(Of System.Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
                    If b.EffectiveName = НИЛЕД Then names = wires.Split(";"c).Select(Function(w) w.Trim).Where(Function(w) w <> "").Distinct
                    For Each name As String In names
                        Dim n As Integer = DataGridView8.Rows.Add(CStr(DataGridView8.RowCount + 1), name)
                        DataGridView8P.Rows.Add(True, name, name, True, CStr(n + 1))
                        DataGridView81.Rows.Add(CStr(n + 1), name, name, "", CStr(n + 1))
                        For Each r As DataGridViewRow In Первоначальная_База.DataGridView5.Rows
                            If r.Cells(1).Value & " " & r.Cells(2).Value <> name Then Continue For
                            Dim f(16) As String
                            Dim cols() As Integer = {4, 3, 11, 15, 18, 19, 20, 23, 24, 8}
                            For k As Integer = 0 To 9
                                f(k) = "" & r.Cells(cols(k)).Value
                            Next
                            f(14) = "Провод" : f(15) = name
                            MASPROVODP(n) = String.Join("^", f)
                        Next
                    Next
                End If
                ToolStripButton1_Click(Nothing, Nothing)
                Dim c As Integer = DataGridView1P.ColumnCount - 1
                Dim p() As Double = b.InsertionPoint
                For Each grid As DataGridView In {DataGridView2P, DataGridView1P}
                    grid.Columns(c).HeaderText = nt(0)
                    grid.Item(c, 0).Value = nt(0)
                    grid.Item(c, 0).Tag = b.Handle
                    grid.Item(c, 2).Value = ПРОЕКТ_ОПОРЫ(nt(1))
                    grid.Item(c, 3).Value = nt(1)
                    grid.Item(c, 4).Value = If(АНКЕРНАЯ(nt(1)), "А", "")
                    For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
                        If "" & r.Cells(1).Value <> nt(1) Then Continue For
                        grid.Item(c, 14).Value = ("" & r.Cells(4).Value).Split("^"c)(0).Replace("*", " ")
                        grid.Item(c, 6).Value = CStr(ЧИСЛО(("" & r.Cells(6).Value).Split("^"c)(0)) / 1000)
                        Exit For
                    Next
                    If c > 1 Then grid.Item(c - 1, 8).Value = Format(Math.Sqrt((p(0) - p0(0)) ^ 2 + (p(1) - p0(1)) ^ 2), "0.00")
                Next
                p0 = p
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The project (column 11) of the catalogue's pole named tip (column 1): the pole and
    ''' profile editors list the marks of a pole's row 2 (project) and row 3 (name) by it.</summary>
    Private Shared Function ПРОЕКТ_ОПОРЫ(ByVal tip As String) As String
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
            If "" & r.Cells(1).Value = tip Then Return "" & r.Cells(11).Value
        Next
        Return ""
    End Function

    ''' <summary>
    ''' An anchor pole, as the catalogue row of the type (Первоначальная_База.DataGridView3, name
    ''' in column 1) says: its flag in column 23 (1 anchor, 2 end), else its kind in column 2
    ''' naming an anchor or an end pole.
    ''' </summary>
    Private Shared Function АНКЕРНАЯ(ByVal tip As String) As Boolean
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
            If "" & r.Cells(1).Value <> tip Then Continue For
            Dim flag As String = "" & r.Cells(23).Value
            If flag <> "" Then Return flag = "1" Or flag = "2"
            Dim kind As String = ("" & r.Cells(2).Value).ToLower
            Return kind.Contains("анкер") Or kind.Contains("концев")
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the profile of the line in a new drawing from Файлы\Профиль ВЛ.dwg, the drawing the
    ''' profile editor works on (Activdoc99): per pole a block "Опора ВЛ" at its distance along the
    ''' line over the scale of ComboBox7 and its mark (row 12) above TextBox18 over the scale of
    ''' ComboBox8, labelled with its number and mark, with its post's depth and height from the
    ''' catalogue (dynamic properties 5 and 7, mm) and its kind (9); under it a ground mark
    ''' "Отметка земли" whose handle its attribute 10 holds. Row 0 of DataGridView2P then names
    ''' the profile's blocks and row 6 their X; row 16 holds the sags of each anchor section
    ''' (СТРЕЛЫ) that the editor's rebuild of an anchor span reads.
    ''' </summary>
    Public Sub ПРОФИЛЬ()
        Dim mg As Double = {1, 2, 5, 10, 20}(Math.Max(ComboBox7.SelectedIndex, 0))
        Dim mv As Double = {1, 2}(Math.Max(ComboBox8.SelectedIndex, 0))
        СТРЕЛЫ()
        Dim doc As Object = Activdoc.Application.Documents.Add(Application.StartupPath & "\Файлы\Профиль ВЛ.dwg")
        Dim x As Double = 0
        For c As Integer = 1 To DataGridView2P.ColumnCount - 1 Step 2
            If c > 1 Then x += ЧИСЛО(DataGridView2P.Item(c - 1, 8).Value) / mg
            Dim p() As Double = {x, (ЧИСЛО(DataGridView2P.Item(c, 12).Value) - ЧИСЛО(TextBox18.Text)) / mv, 0}
            Dim b As Object = doc.ModelSpace.InsertBlock(p, "Опора ВЛ", 1, 1, 1, 0)
            Dim otm As Object = doc.ModelSpace.InsertBlock(p, "Отметка земли", 1, 1, 1, 0)
            Dim att As Object = b.GetAttributes
            att(0).TextString = "" & DataGridView2P.Item(c, 12).Value
            att(1).TextString = "{\LОпора №" & DataGridView2P.Columns(c).HeaderText & "}\P" & DataGridView2P.Item(c, 3).Value
            att(10).TextString = otm.Handle
            Dim dyn As Object = b.GetDynamicBlockProperties
            For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
                If "" & r.Cells(1).Value <> "" & DataGridView2P.Item(c, 3).Value Then Continue For
                dyn(5).Value = ЧИСЛО(("" & r.Cells(7).Value).Split("^"c)(0)) / 1000 / mv
                dyn(7).Value = ЧИСЛО(("" & r.Cells(6).Value).Split("^"c)(0)) / 1000 / mv
            Next
            dyn(9).Value = If(DataGridView2P.Item(c, 4).Value = "А", "2. Угловая", "1. Промежуточная")
            otm.GetAttributes()(0).TextString = "№" & DataGridView2P.Columns(c).HeaderText
            otm.GetDynamicBlockProperties()(2).Value = p(1)
            DataGridView2P.Item(c, 0).Tag = b.Handle
            DataGridView2P.Item(c, 6).Tag = x
        Next
        Activdoc99 = doc
    End Sub

    ''' <summary>
    ''' The loads per metre that each wire of DataGridView81 brings to the pole in column c, in the
    ''' Tag of row 17 as "ff*fx*k_d*d_otv" records joined by "^" (Механика_нагрузки multiplies them
    ''' by its wind and weight spans): the weight ff = 9,81·m/1000, no ice fx = 0, and the wind
    ''' without ice k_d (its anchor side and loads) and with ice d_otv (its intermediate side), with
    ''' no ice both W·d/1000, W the wind pressure (TextBox5, or v²/1,6 from TextBox4, as
    ''' Механика_нагрузки takes it). Returns the span of the pole, half the spans beside it.
    ''' </summary>
    Public Function НАГРУЗКИ(ByVal c As Integer) As Double
        Dim lw As Double = 0
        If c > 1 Then lw += ЧИСЛО(DataGridView1P.Item(c - 1, 8).Value) / 2
        If c + 1 < DataGridView1P.ColumnCount Then lw += ЧИСЛО(DataGridView1P.Item(c + 1, 8).Value) / 2
        Dim w As Double = If(TextBox5.Text = "", ЧИСЛО(TextBox4.Text) ^ 2 / 1.6, ЧИСЛО(TextBox5.Text))
        Dim rec As New List(Of String)
        For i As Integer = 0 To DataGridView81.RowCount - 1
            Dim f() As String = ("" & MASPROVODP(CInt(DataGridView81.Item(4, i).Value) - 1) & "^^").Split("^"c)
            rec.Add(Format(9.81 * ЧИСЛО(f(0)) / 1000, "0.000") & "*0*" & Format(w * ЧИСЛО(f(1)) / 1000, "0.000") & "*" & Format(w * ЧИСЛО(f(1)) / 1000, "0.000"))
        Next
        DataGridView1P.Item(c, 17).Tag = String.Join("^", rec)
        Return lw
    End Function

    ''' <summary>Column of the selected pole (an odd column), or the first pole.</summary>
    Private Function ОПОРА() As Integer
        Dim c As Integer = 1
        If DataGridView1P.CurrentCell IsNot Nothing Then c = DataGridView1P.CurrentCell.ColumnIndex
        If DataGridView2P.CurrentCell IsNot Nothing And TabControl1.SelectedIndex = 0 Then c = DataGridView2P.CurrentCell.ColumnIndex
        If c Mod 2 = 0 Then c -= 1
        Return Math.Max(c, 1)
    End Function

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            stolbec = ОПОРА()
            Dim f As New Механика_Редактор_опоры
            For c As Integer = 1 To DataGridView1P.ColumnCount - 1 Step 2
                f.ToolStripComboBox1.Items.Add(DataGridView1P.Columns(c).HeaderText)
            Next
            ' The catalogue's projects (column 11 of its poles), the list the editor checks a pole's project against.
            For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
                If Not f.ComboBox1.Items.Contains("" & r.Cells(11).Value) Then f.ComboBox1.Items.Add("" & r.Cells(11).Value)
            Next
            ' The voltage class of the pole's project (column 3 of the catalogue's projects), by which a
            ' crossing added there takes its permissible clearance, as the main window's crossings do.
            For Each r As DataGridViewRow In Первоначальная_База.DataGridView1.Rows
                If "" & r.Cells(1).Value = "" & DataGridView1P.Item(stolbec, 2).Value Then f.PROEKT = Array.IndexOf({"ВЛ 0,4кВ", "ВЛ 6-20кВ", "Совместная", "ВЛ 35кВ", "ВЛ 110кВ", "ВЛ 220кВ", "ВЛ 330кВ", "ВЛ 500кВ"}, "" & r.Cells(3).Value) + 1
            Next
            f.Show(Me)
            f.ToolStripComboBox1.SelectedIndex = (stolbec - 1) \ 2
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the loads on the selected pole, filled from the line: its wind and weight span, the
    ''' wires on its two sides (the Tag of row 5) and their loads (НАГРУЗКИ); then it computes,
    ''' and each change of its data recomputes (MOZHNO = 0).
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            Dim f As New Механика_нагрузки
            f.NOMER = ОПОРА()
            f.TextBox15.Text = Format(НАГРУЗКИ(f.NOMER), "0.00")
            f.TextBox16.Text = f.TextBox15.Text
            For c As Integer = 1 To DataGridView1P.ColumnCount - 1 Step 2
                f.ToolStripComboBox1.Items.Add(DataGridView1P.Columns(c).HeaderText)
            Next
            f.ToolStripComboBox1.SelectedIndex = (f.NOMER - 1) \ 2
            Dim sides() As String = ("" & DataGridView1P.Item(f.NOMER, 5).Tag & "^").Split("^"c)
            For s As Integer = 0 To 1
                Dim v() As String = sides(s).Split("*"c)
                For k As Integer = 0 To v.Length - 4 Step 4
                    Dim name As String = DataGridView8(1, CInt(v(k + 3)) - 1).Value & " - №" & v(k + 3)
                    Dim combo As DataGridViewComboBoxColumn = If(s = 0, f.DataGridView50.Columns(3), f.DataGridView51.Columns(0))
                    If Not combo.Items.Contains(name) Then combo.Items.Add(name)
                    If s = 0 Then f.DataGridView50.Rows.Add(v(k), v(k + 1), v(k + 2), name) Else f.DataGridView51.Rows.Add(name, v(k), v(k + 1), v(k + 2))
                Next
            Next
            ' What its labels take from the catalogue, as the calculations window reads a post
            ' (Form2.ComboBox30_SelectedIndexChanged): the posts of the pole type ("mark*code" in column 4, counts in 5, depths
            ' in 7, mm) with their length (3, mm), mass (5, t) and moment (6, t·m) in
            ' Первоначальная_База.DataGridView4; the first post gives the boxes, all the pole's mass.
            For Each r As DataGridViewRow In Первоначальная_База.DataGridView3.Rows
                If "" & r.Cells(1).Value <> "" & DataGridView1P.Item(f.NOMER, 3).Value Then Continue For
                Dim posts() As String = ("" & r.Cells(4).Value).Split("^"c), n() As String = ("" & r.Cells(5).Value & "^").Split("^"c), g() As String = ("" & r.Cells(7).Value).Split("^"c)
                For k As Integer = 0 To posts.Length - 1
                    For Each s As DataGridViewRow In Первоначальная_База.DataGridView4.Rows
                        If s.Cells(1).Value & " " & s.Cells(11).Value <> posts(k).Replace("*", " ") Then Continue For
                        Dim l As Double = ЧИСЛО(s.Cells(3).Value), d As Double = ЧИСЛО(g(Math.Min(k, g.Length - 1)))
                        f.MasOP += ЧИСЛО(s.Cells(5).Value) * 1000 * Math.Max(ЧИСЛО(n(Math.Min(k, n.Length - 1))), 1)
                        If k > 0 Or l <= 0 Then Continue For
                        f.TextBox1.Text = Format(ЧИСЛО(s.Cells(5).Value) * (l - d) / l * 1000, "0")
                        f.TextBox3.Text = Format(ЧИСЛО(s.Cells(6).Value) * 9.81, "0.00")
                        f.TextBox4.Text = Format((l - d) / 1000, "0.00")
                        f.TextBox5.Text = Format(d / 1000, "0.00")
                    Next
                Next
            Next
            f.MOZHNO = 0
            f.Show(Me)
            f.RASCHET()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            If Activdoc99 Is Nothing Then ПРОФИЛЬ()
            Dim f As New Механика_редактор_профиля
            f.Show(Me)
            ' Its pole types are the catalogue's projects (column 11), as the pole editor's; its load
            ' copies the list of ComboBox11, which holds the drawing's lines here.
            Dim tip As String = f.ComboBox1.Text
            f.ComboBox1.Items.Clear()
            f.ComboBox1.Items.AddRange(Первоначальная_База.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(11).Value).Distinct.ToArray)
            f.ComboBox1.Text = tip
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "Отметка": with the settings of Профиль_отметка, each pole of the line takes as its mark
    ''' (row 12) the ground mark that the ground profile's OTMETKA reads near its block in the
    ''' drawing, or in the external reference picked there (a nearest label or three around it);
    ''' "Профиль..." then builds the profile at these marks.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Dim keep As Object = My.Forms.Профиль.Activdoc
        Try
            Dim f As New Профиль_отметка
            f.VIBOR = 1
            f.ShowDialog(Me)
            If DA = "0" Then Exit Sub
            Dim obj As Object = Activdoc
            If VNssilka = "1" Then
                Try
                    Dim ssylka As Object = Nothing, tochka As Object = Nothing
                    Activdoc.Utility.GetEntity(ssylka, tochka, "Выберите внешнюю ссылку с координатами Z!")
                    obj = Activdoc.Application.Documents.Open(ssylka.Path)
                Catch ex As Exception
                    MsgBox("Выберите внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
            End If
            My.Forms.Профиль.Activdoc = obj
            Using z As New Профиль_земля With {.TriTochki = TriTochki, .Filtr = Filtr, .VNssilka = VNssilka}
                z.DataGridView3.Rows.Add(3)
                For c As Integer = 1 To DataGridView1P.ColumnCount - 1 Step 2
                    If "" & DataGridView1P.Item(c, 0).Tag = "" Then Continue For
                    z.DataGridView3.Item(1, 2).Value = ""
                    z.OTMETKA(1, obj, Sloy.Replace(vbLf, "").Split(vbCr), Activdoc.HandleToObject(DataGridView1P.Item(c, 0).Tag).InsertionPoint)
                    If "" & z.DataGridView3.Item(1, 2).Value = "" Then Continue For
                    DataGridView1P.Item(c, 12).Value = z.DataGridView3.Item(1, 2).Value
                    DataGridView2P.Item(c, 12).Value = z.DataGridView3.Item(1, 2).Value
                Next
            End Using
            Activdoc99 = Nothing
            If VNssilka = "1" Then obj.Close(SaveChanges:=False)
        Catch ex As Exception
        End Try
        My.Forms.Профиль.Activdoc = keep
    End Sub

    ''' <summary>Checks the wires of the whole line at the sags they hold under the climate of the
    ''' window; a wire with no sag yet is strung by СТРЕЛЫ.</summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim text_err As String = ""
        PROVERKIRASCHETALINIA(text_err)
        If text_err <> "" Then
            MsgBox(text_err, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim vozvrat As Integer
        СТРЕЛЫ()
        RASCHETPROVOD1(1, DataGridView2P.ColumnCount - 1, vozvrat)
        TabControl1.SelectedIndex = 3
        If vozvrat = 1 Then MsgBox("Напряжение в проводе превышает допустимое!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
    End Sub

    ''' <summary>Sets the wires of the pole (PictureBox1/10) or of the next one (PictureBox2/20);
    ''' the pole not set keeps its wires (PROVOD1 starts as the pole's own, PROVOD2 empty). The
    ''' pole's row of the results (rr), which the wires dialog clears, is the check of the span it
    ''' begins, or its own row, or a new one.</summary>
    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox10.Click, PictureBox2.Click, PictureBox20.Click
        Try
            stolbec = ОПОРА()
            Dim h As String = DataGridView1P.Columns(stolbec).HeaderText
            rr = DataGridView5R.Rows.Cast(Of DataGridViewRow).Where(Function(r) "" & r.Cells(0).Value = h Or ("" & r.Cells(0).Value).StartsWith(h & " - ")).Select(Function(r) r.Index).DefaultIfEmpty(DataGridView5R.RowCount).First
            PROVOD1 = "" & DataGridView1P.Item(stolbec, 5).Tag : PROVOD2 = ""
            Dim f As New Механика_провода
            f.PROV = If(sender Is PictureBox1 Or sender Is PictureBox10, 1, 2)
            f.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The colour of the wires drawn in the mode of ComboBox29P, kept as text (ARGB), as the
    ''' profile editor's rebuild compares it with "" before it paints a wire.</summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Using d As New ColorDialog
            d.Color = Button16.ForeColor
            If d.ShowDialog(Me) = DialogResult.OK Then
                Dim sel As Integer = Math.Max(ComboBox29P.SelectedIndex, 0)
                If sel >= 2 Then sel -= 1
                MAScolor(sel, 0) = ComboBox29P.Text
                MAScolor(sel, 1) = CStr(d.Color.ToArgb)
                Button16.ForeColor = d.Color
            End If
        End Using
    End Sub
End Class
