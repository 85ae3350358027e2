Imports System.Threading

''' <summary>
''' Fields and routines of the route editor that its other pieces call: the message flag, the
''' wait-window thread, the total length, the two sorts, the per-row check and the clearing of
''' one kind of additional equipment.
''' </summary>
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>MsgBoxStyle.SystemModal (4096), which keeps a question above a TopMost editor.</summary>
    Private Const TopMostMsg As Integer = &H1000
    ''' <summary>Win32 SWP_SHOWWINDOW (64); the designer also uses it as a colour component.</summary>
    Private Const SWP_SHOWWINDOW As Integer = &H40

    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Int32

    ''' <summary>The wait window that Task_A shows on its own thread; hiding it cancels a long run.</summary>
    Public F2 As Object
    Private trd As Thread
    ''' <summary>Set to 1 once the filters have been filled by a load.</summary>
    Dim Privazka As Integer = 0
    ''' <summary>Columns 19 and 21 of the row whose specification dialog is open.</summary>
    Public otvetvl As String = ""
    Public dopol As String = ""

    ''' <summary>
    ''' Reads a length or coordinate written with either decimal separator; Nothing or text gives 0.
    ''' </summary>
    Private Shared Function Chislo(ByVal v As Object) As Double
        Dim s As String = If(v Is Nothing, "", v.ToString.Trim)
        Dim d As Double
        If Double.TryParse(s.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
        Return 0
    End Function

    ''' <summary>
    ''' Sums column 16 (span length, m) over the visible rows ticked in column 1 and shows the total
    ''' in ToolStripLabel1.
    ''' </summary>
    Public Sub DLINA()
        Dim sum As Double = 0
        For i = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(i).Visible And CBool(DataGridView1.Item(1, i).Value = True) Then
                sum += Chislo(DataGridView1.Item(16, i).Value)
            End If
        Next
        ToolStripLabel1.Text = "Итоговая длина - " & Format(sum, "0.0") & " м"
    End Sub

    ''' <summary>
    ''' Orders the rows by the pole number in column 3: its first number, then the next ones, so
    ''' "2" comes before "10" and "Отв. №3/1" before "3/2". Rows without a number go last.
    ''' </summary>
    Public Sub SORTIROV()
        DataGridView1.Sort(New PoNomeru())
    End Sub

    Private Class PoNomeru
        Implements IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim a = Nomera(CType(x, DataGridViewRow).Cells(3).Value)
            Dim b = Nomera(CType(y, DataGridViewRow).Cells(3).Value)
            For k = 0 To Math.Min(a.Length, b.Length) - 1
                If a(k) <> b(k) Then Return a(k).CompareTo(b(k))
            Next
            If a.Length <> b.Length Then Return If(a.Length = 0, 1, If(b.Length = 0, -1, a.Length.CompareTo(b.Length)))
            Return CType(x, DataGridViewRow).Index.CompareTo(CType(y, DataGridViewRow).Index)
        End Function
        Private Shared Function Nomera(v As Object) As Double()
            Dim ms = System.Text.RegularExpressions.Regex.Matches(If(v Is Nothing, "", v.ToString), "[0-9]+(\.[0-9]+)?")
            Dim r(ms.Count - 1) As Double
            For k = 0 To ms.Count - 1
                r(k) = Double.Parse(ms(k).Value, Globalization.CultureInfo.InvariantCulture)
            Next
            Return r
        End Function
    End Class

    ''' <summary>
    ''' Orders the visible rows along the route: the first is the one whose start (column 11, "X;
    ''' Y") is no other row's end (column 12); each next one starts where the previous ends, to two
    ''' decimals. Rows that do not join the chain keep their order after it.
    ''' </summary>
    Public Sub SORTIROVKOR()
        Dim rows As New List(Of DataGridViewRow)
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.Visible Then rows.Add(r)
        Next
        If rows.Count < 2 Then Exit Sub
        Dim tochka = Function(v As Object) As String
                         Dim p() As String = If(v Is Nothing, "", v.ToString).Split(";"c)
                         If p.Length < 2 Then Return ""
                         Return Format(Chislo(p(0)), "0.00") & ";" & Format(Chislo(p(1)), "0.00")
                     End Function
        Dim ends As New HashSet(Of String)
        For Each r In rows
            ends.Add(tochka(r.Cells(12).Value))
        Next
        Dim chain As New List(Of DataGridViewRow)
        Dim cur As DataGridViewRow = rows.FirstOrDefault(Function(r) Not ends.Contains(tochka(r.Cells(11).Value)))
        If cur Is Nothing Then cur = rows(0)
        Do While cur IsNot Nothing
            chain.Add(cur)
            rows.Remove(cur)
            Dim konec As String = tochka(cur.Cells(12).Value)
            cur = rows.FirstOrDefault(Function(r) konec <> "" And tochka(r.Cells(11).Value) = konec)
        Loop
        chain.AddRange(rows)
        Dim first As Integer = chain.Min(Function(r) r.Index)
        For k = 0 To chain.Count - 1
            DataGridView1.Rows.Remove(chain(k))
            DataGridView1.Rows.Insert(first + k, chain(k))
        Next
    End Sub

    ''' <summary>
    ''' Checks row i against the visibility state vid that the drawing gives its pole: the state is
    ''' shown as the hint of column 25, and a branch ("Ответвление") keeps its prefix and Z (columns
    ''' 2 and 13) read-only, as the row marking does for "Отв. №" rows.
    ''' </summary>
    Public Sub PROVERCA(ByVal i As Integer, ByVal vid As Object)
        Dim s As String = If(vid Is Nothing, "", vid.ToString)
        DataGridView1.Item(25, i).ToolTipText = "На трассе: " & s
        If s.Contains("Ответвление") Then
            DataGridView1.Item(2, i).ReadOnly = True
            DataGridView1.Item(13, i).ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Drops the additional-equipment entries of one kind (prefix "1]" to "10]", flag column
    ''' kolonka 30 to 39) from the specification in column 21 of row i, and marks the row changed
    ''' (column 3 yellow) so that saving writes it to the drawing.
    ''' </summary>
    Public Sub OBORUD1(ByVal kolonka As Integer, ByVal prefiks As String, ByVal i As Integer)
        DataGridView1.Item(kolonka, i).Value = False
        Dim s As String = If(DataGridView1.Item(21, i).Value Is Nothing, "", DataGridView1.Item(21, i).Value.ToString)
        If s = "" Or s = "0" Then Exit Sub
        Dim ost = s.Split("^"c).Where(Function(z) Not z.StartsWith(prefiks)).ToArray
        Dim novoe As String = If(ost.Length = 0, "0", String.Join("^", ost))
        If novoe <> s Then
            DataGridView1.Item(21, i).Value = novoe
            If DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Opens the picker Оборудование for the equipment cell (kolonka 30 to 39) of row i: it lists
    ''' the pole's catalogue entries of that kind (prefix "1]" to "10]" in catalogue columns 16 and
    ''' 24 of the row whose brand and project are the pole's columns 10 and 8), as
    ''' Редактор_спецификация reads them. The row is marked changed so that saving writes it.
    ''' </summary>
    Public Sub OBORUD(ByVal i As Integer, ByVal kolonka As Integer)
        Оборудование.DataGridView1.Rows.Clear()
        Dim baza = Первоначальная_База.DataGridView3
        For k = 0 To baza.Rows.Count - 1
            If baza(1, k).Value = DataGridView1(10, i).Value And baza(11, k).Value = DataGridView1(8, i).Value Then
                For Each zap As String In (baza(16, k).Value & baza(24, k).Value).ToString.Split("^"c)
                    If zap.StartsWith(CStr(kolonka - 29) & "]") Then Оборудование.DataGridView1.Rows.Add(zap.Split("*"c)(0).Substring(zap.IndexOf("]") + 1), False, Nothing, zap)
                Next
                Exit For
            End If
        Next
        Оборудование.stroka = i
        Оборудование.stolb = kolonka
        If DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.Yellow
        Enabled = False
        Оборудование.Show(Me)
    End Sub

    ''' <summary>
    ''' Erases from the drawing the symbol blocks ("Блок_Дополнительно_Нилед") of the equipment in
    ''' column kolonka that stand at the pole of row i (within 2 units of its point in column 11);
    ''' a symbol belongs to the column when one of its attribute texts names the column header.
    ''' </summary>
    Public Sub ZNACKI1(ByVal kolonka As Integer, ByVal i As Integer)
        Dim p() As String = DataGridView1.Item(11, i).Value.ToString.Split(";"c)
        Dim x As Double = Chislo(p(0)), y As Double = Chislo(p(1))
        Dim imya As String = DataGridView1.Columns(kolonka).HeaderText
        For Each sset In Activdoc.SelectionSets
            If sset.Name = "Lorvatix" Then sset.Delete() : Exit For
        Next
        Dim FilterType() As Short = {0, 8}
        Dim FilterData() As Object = {"insert", "Блок_дополнительное оборудование"}
        Dim nabor = Activdoc.SelectionSets.Add("Lorvatix")
        nabor.Select(5, , , FilterType, FilterData)
        For Each ent In nabor
            If ent.ObjectName = "AcDbBlockReference" AndAlso ent.EffectiveName = "Блок_Дополнительно_Нилед" Then
                Dim t() As Double = ent.InsertionPoint
                If Math.Abs(t(0) - x) < 2 And Math.Abs(t(1) - y) < 2 Then
                    For Each a In ent.GetAttributes()
                        If a.TextString.ToString.Contains(imya) Then ent.Delete() : Exit For
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes row i into a 2023 pole (Блок_ЛЭП_ПРО_Опора2023) as the load reads it back: its record
    ''' (slot 501, as the specification window writes it) takes the prefix and number (fields 0 and 1,
    ''' the prefix kept on a branch row "Отв. №"), the mark (2), the project (3), the line (10),
    ''' columns 13, 18, 19, 21, 24 (fields 24, 7, 40, 16, 37) and the tags of columns 11, 13, 19
    ''' (19, 18, 17); its labels the number (attributes 1 and 6) and the mark (0 and 5).
    ''' </summary>
    Public Sub SOHRANENIE2023(ByVal i As Integer, ByVal block As Object)
        Dim g = DataGridView1
        Form1.InfoBLOCK2023(block, 501)
        If g(2, i).Value <> "Отв. №" Then Form1.masBLOCK2023(501, 0) = g(2, i).Value
        Dim pola(,) As Integer = {{1, 3}, {2, 10}, {3, 8}, {10, 4}, {24, 13}, {7, 18}, {40, 19}, {16, 21}, {37, 24}}
        For k = 0 To pola.GetUpperBound(0)
            Form1.masBLOCK2023(501, pola(k, 0)) = CStr(g(pola(k, 1), i).Value)
        Next
        Form1.masBLOCK2023(501, 19) = g(11, i).Tag
        Form1.masBLOCK2023(501, 18) = g(13, i).Tag
        Form1.masBLOCK2023(501, 17) = g(19, i).Tag
        Form1.SOHRAN2023(block, 501)
        Dim attr = block.GetAttributes()
        attr(1).TextString = Form1.masBLOCK2023(501, 0) & Form1.masBLOCK2023(501, 1)
        attr(6).TextString = attr(1).TextString
        attr(0).TextString = Form1.masBLOCK2023(501, 2)
        attr(5).TextString = Form1.masBLOCK2023(501, 2)
        Form1.VINOSKAOP(attr, block.GetDynamicBlockProperties())
        block.Update()
    End Sub
End Class
