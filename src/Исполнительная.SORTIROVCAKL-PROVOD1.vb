' Reorders the rows of DataGridView20 into a chain, in which each row's column 12 point (an x, y
' Double array) is the column 13 point of the row before it. It also expands a pole's attribute
' text into a repeated list of names, and sums wire lengths into DataGridView201. SORTIROVCAKL
' moves rows one place at a time through the grid's selection, so it changes DataGridView20's
' current cell and selection as a side effect. OBRVIN checks the parsed parts against the grids of
' Первоначальная_База before it writes rezult. Each stage catches and ignores its own exceptions,
' so a failure leaves partial results and raises no error.
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    Public Sub SORTIROVCAKL()
        Try
            ' kid is the index of the chain's head row. It stays 0 when no row qualifies or when a
            ' cell that is not a Double array makes the scan throw first.
            Dim kid As Integer = 0
            Try
                ' Finds the first visible row whose column 12 point is not the column 13 end point
                ' of any other visible row, i.e. the head of the chain. Exact Double equality is
                ' used here. If no row qualifies, kid stays 0.
                For i = 0 To DataGridView20.RowCount - 1
                    If DataGridView20.Rows(i).Visible = True Then
                        Dim schet As Integer = 0
                        Dim tmp As Double() = DataGridView20(12, i).Value
                        Dim x03 As Double = tmp(0)
                        Dim y03 As Double = tmp(1)

                        For ii = 0 To DataGridView20.RowCount - 1
                            If i <> ii And DataGridView20.Rows(ii).Visible = True Then
                                Dim tmp1 As Double() = DataGridView20(13, ii).Value
                                Dim x04 As Double = tmp1(0)
                                Dim y04 As Double = tmp1(1)
                                If x03 = x04 And y03 = y04 Then
                                    schet = 1
                                    Exit For
                                End If
                            End If
                        Next
                        If schet = 0 Then
                            kid = i
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                ' Each pass selects row i in DataGridView20 and moves it up one place. The moved
                ' row's cell is reselected so that the next pass moves it again.
                For i = kid To 0 Step -1
                    DataGridView20.ClearSelection()
                    DataGridView20.CurrentCell = DataGridView20.Item(3, i)
                    DataGridView20.Item(3, i).Selected = True
                    Try
                        With DataGridView20
                            Dim rowsTotal, rowIndex, colIndex As Integer
                            Dim swap As Integer = 1
                            rowsTotal = .Rows.Count
                            rowIndex = .SelectedCells.Item(0).OwningRow.Index
                            ' Reaching row 0 ends the moves, so the loop puts row kid at the top
                            ' and shifts rows 0 to kid-1 down by one. With kid 0, nothing moves.
                            If rowIndex = 0 Then Continue For
                            colIndex = .SelectedCells.Item(0).OwningColumn.Index

                            Dim row As DataGridViewRow = .Rows(rowIndex)
                            .Rows.Remove(row)
                            .Rows.Insert(rowIndex - swap, row)
                            .ClearSelection()
                            .Rows(rowIndex - swap).Cells(colIndex).Selected = True
                        End With

                    Catch
                        Continue For

                    End Try
                Next
            Catch ex As Exception
            End Try
            ' For each row in turn, the first visible row below it whose start point matches its
            ' end point is brought up to sit directly after it. Unlike the head search, this match
            ' compares text formatted to two decimals, so 1.004 and 1.001 count as equal. The
            ' outer rows ie03 also include hidden ones.
            Try
                Dim shh03() As Double
                Dim xe03 As Double = 0
                Dim ke03 As Double = 0
                For ie03 = 0 To DataGridView20.RowCount - 1
                    shh03 = DataGridView20.Item(13, ie03).Value
                    xe03 = shh03(0)
                    ke03 = shh03(1)
                    For ig03 = ie03 To DataGridView20.RowCount - 1
                        If ie03 <> ig03 And DataGridView20.Rows(ig03).Visible = True Then
                            Dim hh03() As Double = DataGridView20.Item(12, ig03).Value
                            Dim x103 As Double = hh03(0)
                            Dim y103 As Double = hh03(1)
                            If Format(x103, "0.00") = Format(xe03, "0.00") And Format(y103, "0.00") = Format(ke03, "0.00") Then
                                Try
                                    ' Each pass moves the matched row up one place to index i-1,
                                    ' which is the row the next pass selects. The test i <> ie03 +
                                    ' 1 stops the moves there. For example, with ie03 = 0 and ig03
                                    ' = 3, the row goes from 3 to 2 to 1, and the old rows 1 and 2
                                    ' shift to 2 and 3. If ig03 is already ie03 + 1, nothing
                                    ' moves.
                                    For i = ig03 To ie03 + 1 Step -1
                                        If DataGridView20.Rows(i).Visible = True And i <> ie03 + 1 Then
                                            DataGridView20.ClearSelection()
                                            DataGridView20.CurrentCell = DataGridView20.Item(3, i)
                                            DataGridView20.Item(3, i).Selected = True
                                            Try
                                                With DataGridView20
                                                    Dim rowsTotal, rowIndex, colIndex As Integer
                                                    Dim swap As Integer = 1
                                                    rowsTotal = .Rows.Count
                                                    rowIndex = .SelectedCells.Item(0).OwningRow.Index
                                                    ' This Continue For, and the one in the Catch below,
                                                    ' continue the inner For i loop, not the row scans.
                                                    If rowIndex = 0 Then Continue For
                                                    colIndex = .SelectedCells.Item(0).OwningColumn.Index

                                                    Dim row As DataGridViewRow = .Rows(rowIndex)
                                                    .Rows.Remove(row)
                                                    .Rows.Insert(rowIndex - swap, row)
                                                    .ClearSelection()
                                                    .Rows(rowIndex - swap).Cells(colIndex).Selected = True
                                                End With

                                            Catch
                                                Continue For

                                            End Try
                                        End If
                                    Next
                                Catch
                                End Try
                                ' Only the first match for each row is moved. The outer loop then
                                ' goes on to ie03 + 1, which is the row just placed.
                                Exit For
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Expands the ";"-separated text of attribute 0 into rezult, writing each name once for each
    ''' time it is counted. A part such as "2х(name)" (with a Cyrillic х) gives the name with
    ''' quantity 2, and any other part has quantity 0 and is written once. rezult is appended to,
    ''' not cleared, except when the attribute text is empty, in which case it is set to "".
    ''' </summary>
    Public Sub OBRVIN(ByRef varAttributesBl As Object, ByVal ComboBox As Object, ByRef rezult As String)
        Try
            If varAttributesBl(0).TextString.ToString <> "" Then
                ' Each coll row holds one part: 0 the name, 1 the prefix quantity, 2 how many
                ' times it is written (1 by default), and 3 a flag set when the name is found in
                ' DataGridView5. Up to 101 parts fit, and a further part throws, which is caught,
                ' so the parts already read are kept.
                Dim coll(100, 3)
                Dim c2 As Integer = 0
                Dim osur2 As String = ""

                Dim tmp5() As String = varAttributesBl(0).TextString.ToString().Split(";")
                Try
                    If tmp5.Length > 0 Then
                        For k = 0 To tmp5.Length - 1
                            osur2 = tmp5(k)
                            ' Only one leading space is removed. An empty part makes Substring
                            ' throw, which ends the parse of the remaining parts.
                            If osur2.Substring(0, 1) = " " Then osur2 = osur2.Remove(0, 1)
                            If osur2.Contains("х(") Then
                                Dim ind As Integer = osur2.IndexOf("х(")
                                coll(c2, 0) = osur2.Remove(0, ind).Replace("х(", "").Replace(")", "")
                                ' CInt of the text before "х(" has to succeed; if it fails, the
                                ' caught exception likewise ends the parse.
                                coll(c2, 1) = CInt(osur2.Substring(0, ind))
                                coll(c2, 2) = 1
                                coll(c2, 3) = 0
                            Else
                                coll(c2, 0) = osur2
                                coll(c2, 1) = 0
                                coll(c2, 2) = 1
                                coll(c2, 3) = 0
                            End If
                            c2 += 1
                        Next
                    End If
                Catch ex As Exception
                End Try
                Try
                    For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        ' The matched DataGridView1 row decides which DataGridView5 rows count.
                        ' Column 10 of a DataGridView5 row is split on "^", and its element at
                        ' index i, the position of the matched row, must be "1".
                        If ComboBox = Первоначальная_База.DataGridView1.Item(1, i).Value Then
                            'НАШЛИ МЫ ПРЕДМЕТ В ПЕРВОНАЧАЛЬНОЙ БАЗЕ, ЗАПОЛНЯЕМ КОЛ-ВО
                            For i1 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                Try
                                    Dim mas7() As String = Первоначальная_База.DataGridView5.Item(10, i1).Value.ToString.Split("^")
                                    For j = 0 To mas7.Length - 1
                                        If mas7(i) = "1" Then
                                            Try
                                                For k1 = 0 To c2 - 1
                                                    ' A part matches when its name equals column 1, a
                                                    ' space and column 2 of the DataGridView5 row. For a
                                                    ' nonzero quantity, column 21 equal to "1" divides
                                                    ' it by 3, so 6х(name) is written 2 times; otherwise
                                                    ' it is written quantity times.
                                                    If Первоначальная_База.DataGridView5.Item(1, i1).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i1).Value.ToString = coll(k1, 0) Then
                                                        coll(k1, 3) = 1
                                                        If coll(k1, 1) <> 0 Then
                                                            If Первоначальная_База.DataGridView5.Item(21, i1).Value.ToString = "1" Then
                                                                coll(k1, 2) = coll(k1, 1) / 3
                                                            Else
                                                                coll(k1, 2) = coll(k1, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            Next
                            Exit For
                        Else    ' ComboBox <> Первоначальная_База.DataGridView1.Item(1, i).Value 
                            ' This branch runs only when ComboBox matches no DataGridView1 row, at
                            ' its last row. It then searches all DataGridView5 rows without the
                            ' "^" flag and uses the same quantity rule, each row updating just its
                            ' first matching part. If DataGridView1 has no rows, neither search
                            ' runs.
                            If i = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                Try
                                    For i3 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        Try
                                            For k1 = 0 To c2 - 1
                                                If Первоначальная_База.DataGridView5.Item(1, i3).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i3).Value.ToString = coll(k1, 0) Then
                                                    coll(k1, 3) = 1
                                                    If coll(k1, 1) <> 0 Then
                                                        If Первоначальная_База.DataGridView5.Item(21, i3).Value.ToString = "1" Then
                                                            coll(k1, 2) = coll(k1, 1) / 3
                                                        Else
                                                            coll(k1, 2) = coll(k1, 1)
                                                        End If

                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    Dim schet1 As Integer = 0
                    For i = 0 To c2 - 1
                        ' Column 2 gives the repeat count. A part with quantity 0 keeps the
                        ' default of 1.
                        For j = 1 To coll(i, 2)
                            rezult = rezult + coll(i, 0) + "; "
                        Next
                    Next
                    ' Removes the trailing "; ". For example, "2х(A); B", with A found and column
                    ' 21 not "1", gives "A; A; B". If nothing was appended and rezult was empty,
                    ' Substring throws and rezult is left as it was.
                    rezult = rezult.Substring(0, rezult.Length - 2)

                Catch ex As Exception
                End Try
            Else
                rezult = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds one pole's wires to DataGridView201, as Form1.Provod1 does for the main window: each wire
    ''' of attribute 0 (";"-separated, "2х(name)" counted twice), each wire of attribute 13 ("^"-separated,
    ''' the name before "*") and the rope of attribute 18 ("Трос name", twice for "X;Y") adds its span
    ''' (dynamic property 0) at the drawing's scale MASHTAB, none for "2. Только опора". A row's Tag is
    ''' the pole's state (attribute 19), so a dismantled pole's wires ("2") stay apart. A 2023 pole (the
    ''' row MASSIVPAM fills) keeps its wires, state and kind in its record (fields 5, 13) and dynamic
    ''' property 5, as Form2.Provod2 reads them.
    ''' </summary>
    Public Sub PROVOD1(ByVal varAttributesBl As Object, ByVal dynprops As Object)
        Try
            Dim provoda As New List(Of KeyValuePair(Of String, Double))
            ' The block whose name is checked is taken from the handle in column 0 of the last
            ' DataGridView10 row; it is not one passed in.
            Dim blok As Object = Activdoc.HandleToObject(DataGridView10(0, DataGridView10.RowCount - 1).Value)
            Dim nov As Boolean = blok.EffectiveName = "Блок_ЛЭП_ПРО_Опора2023"
            ' InfoBLOCK2023 is called with 501 before masBLOCK2023(501, 5) and (501, 13) are read
            ' below.
            If nov Then Form1.InfoBLOCK2023(blok, 501)
            For Each s As String In If(nov, Form1.masBLOCK2023(501, 5), varAttributesBl(0).TextString).ToString.Split(";"c)
                Dim kat As Double = 1
                s = s.Trim
                ' The text before the Cyrillic "х" becomes the multiplier, so "2х(A)" gives kat 2
                ' and s "A". Without "х(", kat stays 1.
                If s.Contains("х(") Then kat = s.Split("х"c)(0) : s = s.Remove(0, s.IndexOf("х(") + 2).Replace(")", "")
                If s <> "" Then provoda.Add(New KeyValuePair(Of String, Double)(s, kat))
            Next
            Dim t As String = If(nov, "", varAttributesBl(13).TextString)
            If t <> "" And t <> "0" Then
                For Each s As String In t.Split("^"c)
                    provoda.Add(New KeyValuePair(Of String, Double)(s.Split("*"c)(0), 1))
                Next
            End If
            t = If(nov, "", varAttributesBl(18).TextString)
            ' Rope text of the form "X;Y" gives count 2 from its two parts, and any other form
            ' gives count 1. Only the part before the first ";" is used as the name.
            If t <> "" And t <> "0" Then provoda.Add(New KeyValuePair(Of String, Double)("Трос " & t.Split(";"c)(0), If(t.Split(";"c).Length = 2, 2, 1)))
            Dim sost As String = If(nov, Form1.masBLOCK2023(501, 13), varAttributesBl(19).TextString)
            Dim vid As String = If(nov, dynprops(5).value, dynprops(23).value)
            For Each p In provoda
                ' The length is span × count ÷ MASHTAB, so span 5000, count 2 and MASHTAB 100 give
                ' 100. A pole of the only-pole kind adds 0, but it still creates its row.
                Dim dlina As Double = If(vid = "2. Только опора" Or vid.Contains("(только опора)"), 0, dynprops(0).value * p.Value / MASHTAB)
                ' Rows are keyed by name and Tag together, so one name under two states gets two
                ' rows, while repeated names in provoda add to the same row.
                Dim r As DataGridViewRow = DataGridView201.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) x.Cells(1).Value = p.Key And x.Cells(1).Tag = sost)
                If r Is Nothing Then
                    r = DataGridView201.Rows(DataGridView201.Rows.Add())
                    r.Cells(0).Value = True : r.Cells(1).Value = p.Key : r.Cells(1).Tag = sost : r.Cells(2).Value = Format(dlina, "0.0")
                Else
                    ' The running total is kept as text rounded to one decimal and read back with
                    ' CDbl, so each addition is rounded. For example, 1.04 + 1.04 is stored as 1.0
                    ' and then 2.0, not 2.1.
                    r.Cells(2).Value = Format(CDbl(r.Cells(2).Value) + dlina, "0.0")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
