' Adds up conductor and cable entries from one drawing block into the DataGridView201 table, one
' row per distinct name. Provod1 first takes a per-unit value, cena, from the block's "KVL_proekt"
' extended data or from dynamic property 0. It then reads three attribute sources in turn: the
' ';'-separated list in attribute 0, the '^'-separated list in attribute 13, and the entry in
' attribute 18, which gets the "Трос " prefix. For each name it either adds to a matching row or
' appends a new one, then looks the name up in Первоначальная_База.DataGridView5 to fill column 4
' or paint column 3 red. Grid rows are kept between calls, so calling it for several blocks in a
' row sums their values by name.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The arguments are untyped and used late-bound. varAttributesBl is read at indexes 0, 2, 6,
    ''' 13 and 18 through TextString, vardynamicblockpropertiesBl at 0 and 23 through value, and
    ''' Block through GetXData. The outer Try swallows every failure, so an error partway through
    ''' leaves whatever rows had already been written or updated.
    ''' </summary>
    Sub Provod1(varAttributesBl, vardynamicblockpropertiesBl, Block)
        Try
            Dim MASSIV_ATRIBYT() As String
            Dim nazvanie As String = ""
            Dim vid_bloka As String = ""
            ' Property 23 holds the block kind. When it equals "2. Только опора" and podcena stays
            ' empty, every section below still creates rows but adds no value to them.
            vid_bloka = vardynamicblockpropertiesBl(23).value
            Dim cena As Double = 0
            ' podcena is set only when the extended data supplies a usable value. That is the only
            ' way a "2. Только опора" block adds to the totals.
            Dim podcena As String = ""
            Try
                Dim xdataarray4 As Object = Nothing
                Dim rb1 As Object = Nothing
                ' Any exception in this block, including one from reading Length on what GetXData
                ' left in xdataarray4, falls back to dynamic property 0 for cena.
                Block.GetXData("KVL_proekt", rb1, xdataarray4)
                ' Only a six-item record is used, and its item 4 overrides property 0 unless it is
                ' empty or "-1". For example, item 4 "12.5" gives cena 12.5 and podcena "12.5".
                ' Item 4 "-1" takes cena from property 0 and leaves podcena "".
                If xdataarray4.Length = 6 Then
                    If xdataarray4(4) = "" Or xdataarray4(4) = "-1" Then
                        cena = vardynamicblockpropertiesBl(0).value
                    Else
                        ' A non-numeric item 4 makes this conversion throw before podcena is
                        ' assigned. The Catch then takes cena from property 0 and podcena stays
                        ' empty.
                        cena = xdataarray4(4)
                        podcena = xdataarray4(4)
                    End If
                Else
                    cena = vardynamicblockpropertiesBl(0).value
                End If
            Catch ex As Exception
                cena = vardynamicblockpropertiesBl(0).value
            End Try
            ' KOLMAGIS is the number of ';'-separated parts in obT4 after the Form1.OBRVIN call,
            ' for example 3 for "a;b;c". If OBRVIN throws, obT4 stays "". Splitting an empty
            ' string still yields one item, so KOLMAGIS is 1.
            Dim KOLMAGIS As Double = 1
            Try
                Dim obT4 As String = ""
                Try
                    Form1.OBRVIN(varAttributesBl, varAttributesBl(2).TextString, obT4)
                Catch ex As Exception
                End Try
                Dim obT3() As String = obT4.Split(";")
                KOLMAGIS = obT3.Length
            Catch ex As Exception
            End Try
            ' Attribute 0 holds the conductor list. An empty attribute skips the whole first
            ' section and goes straight to attribute 13.
            Dim str = varAttributesBl(0).TextString
            MASSIV_ATRIBYT = str.Split("; ")
            If MASSIV_ATRIBYT.Length >= 1 And str <> "" Then
                For iig As Integer = 0 To MASSIV_ATRIBYT.Length - 1 Step 1
                    ' The strand count is reset for each list item, so a count given as "Nх("
                    ' applies only to its own item.
                    Dim KOLVOPROVOD As Double = 1
                    ' An empty item, such as one after a trailing ';', is skipped.
                    If MASSIV_ATRIBYT(iig) = "" Then Continue For
                    ' Only one leading space is removed. Both "A;B" and "A; B" give the names "A"
                    ' and "B".
                    If MASSIV_ATRIBYT(iig).Substring(0, 1) = " " Then nazvanie = MASSIV_ATRIBYT(iig).Remove(0, 1) Else nazvanie = MASSIV_ATRIBYT(iig)
                    ' "Nх(name)" means N parallel conductors of that name, for example "2х(A)"
                    ' gives KOLVOPROVOD 2 and nazvanie "A". The separator is the х character
                    ' exactly as in this literal, so a look-alike letter will not match. A
                    ' non-numeric N keeps KOLVOPROVOD at 1.
                    If nazvanie.Contains("х(") Then
                        Dim nameprovod() As String = nazvanie.Split("х")
                        If IsNumeric(nameprovod(0)) Then KOLVOPROVOD = nameprovod(0)
                        ' The code drops everything up to and including the first "х(" and then
                        ' removes every ')'. For example, "3х(B(1))" becomes "B(1".
                        nazvanie = nazvanie.Remove(0, nazvanie.IndexOf("х(") + 2).Replace(")", "")
                    End If
                    ' With an empty grid the first name creates row 0 directly. Otherwise the loop
                    ' at 120 looks for a row with the same name in column 1. Column 0 is set True,
                    ' column 1 holds the name, and column 2 holds the scaled total with the
                    ' per-unit sum in its tooltip.
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                        ' Column 1's Tag is 1 unless attribute 6 equals "Магистральная линия", in
                        ' which case it is KOLMAGIS. If attribute 6 is missing or fails to read,
                        ' the value stays 1.
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = 1
                        Try
                            If varAttributesBl(6).TextString = "Магистральная линия" Then DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = KOLMAGIS
                        Catch ex As Exception
                        End Try
                        ' The tooltip starts at "0" so that later additions at 125 can convert it
                        ' with CDbl, even when the value below is skipped for a "2. Только опора"
                        ' block.
                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = "0"
                        If vid_bloka = "2. Только опора" And podcena = "" Then
                        Else
                            ' Example: cena 100, KOLVOPROVOD 2 and MASHTAB 1 give the value
                            ' "200.0" and the tooltip "100.0". The tooltip tracks cena alone and
                            ' ignores the strand count. Format rounds to one decimal, and later
                            ' sums re-parse these strings.
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((cena * KOLVOPROVOD) / Form1.MASHTAB, "0.0")
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(cena / Form1.MASHTAB, "0.0")
                        End If
                        ' Column 2's Tag keeps the strand count of the block that created the row.
                        ' Later additions to the row do not change it.
                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = KOLVOPROVOD
                        Try
                            Dim provod4 As Integer = 0
                            Dim predimush As String = ""
                            Try
                                ' The code finds the DataGridView1 row whose column 1 equals
                                ' attribute 2. provod4 becomes its index, and predimush its column
                                ' 8 when that column is non-empty. If nothing matches, provod4
                                ' stays 0, which is the same as matching the first row.
                                For g4 As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                    If Первоначальная_База.DataGridView1.Item(1, g4).Value = varAttributesBl(2).TextString Then
                                        If Первоначальная_База.DataGridView1.Item(8, g4).Value <> "" Then predimush = Первоначальная_База.DataGridView1.Item(8, g4).Value
                                        provod4 = g4
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try

                            ' Each catalogue row's name is column 1 plus a space plus column 2. A
                            ' row qualifies when that name equals nazvanie and either its flag at
                            ' provod4 is "1" or neobsh is set.
                            For xx = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                ' Column 10 is a '^'-separated list of flags, one per
                                ' DataGridView1 row and indexed by provod4. A list shorter than
                                ' provod4 + 1 is padded with empty flags, which are not "1".
                                Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, xx).Value.ToString.Split("^")
                                If proverka_pr.Length <= provod4 Then ReDim Preserve proverka_pr(provod4)
                                Dim neobsh As Integer = 0
                                Try
                                    ' neobsh lets a catalogue row qualify even when its flag is
                                    ' not "1". It is set when predimush contains that row's
                                    ' columns 1, 2 and 7 joined by spaces. For example, with
                                    ' columns "A", "50" and "x", predimush must contain "A 50 x".
                                    If predimush <> "" Then
                                        If predimush.Contains(Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value + " " + Первоначальная_База.DataGridView5.Item(7, xx).Value) Then
                                            neobsh = 1
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                ' VB's And and Or evaluate both operands, so proverka_pr(provod4)
                                ' is read for every row; the padding above keeps that index in
                                ' range. The first qualifying row wins: column 7 is copied to
                                ' column 4 and the scan stops.
                                If Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value = nazvanie And (proverka_pr(provod4) = "1" Or neobsh = 1) Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, xx).Value
                                    Exit For
                                Else
                                    ' The red mark is decided only when the loop reaches the last
                                    ' catalogue row without an earlier match. It then depends on
                                    ' that last row alone: red if its name differs from nazvanie
                                    ' or its flag is not "1". An empty catalogue leaves the row
                                    ' neither matched nor red.
                                    If xx = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value <> nazvanie Or (proverka_pr(provod4) <> "1")) Then
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' The For bound is fixed when the loop starts, so a row appended on the
                        ' last pass is not visited again. The first row with an equal name
                        ' receives the addition; if none matches, one new row is appended.
                        For y = 0 To DataGridView201.Rows.Count - 1 Step 1
                            If DataGridView201.Item(1, y).Value = nazvanie Then
                                If vid_bloka = "2. Только опора" And podcena = "" Then
                                Else
                                    ' Example: an existing "200.0", plus cena 50, KOLVOPROVOD 1
                                    ' and MASHTAB 1, gives "250.0". The tooltip grows by cena /
                                    ' MASHTAB only. Neither Tag changes when a row is updated.
                                    DataGridView201.Item(2, y).Value = Format(CDbl(DataGridView201.Item(2, y).Value) + (cena * KOLVOPROVOD) / Form1.MASHTAB, "0.0")
                                    DataGridView201.Item(2, y).ToolTipText = Format(CDbl(DataGridView201.Item(2, y).ToolTipText) + cena / Form1.MASHTAB, "0.0")
                                End If
                                Exit For
                            Else
                                ' The new-row setup mirrors the empty-grid branch, except that
                                ' Value starts at "0" here. A skipped "2. Только опора" addition
                                ' therefore shows "0" instead of leaving the cell unset.
                                If y = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = 1
                                    Try
                                        If varAttributesBl(6).TextString = "Магистральная линия" Then DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Tag = KOLMAGIS
                                    Catch ex As Exception
                                    End Try
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = "0"
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = "0"
                                    If vid_bloka = "2. Только опора" And podcena = "" Then
                                    Else
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((cena * KOLVOPROVOD) / Form1.MASHTAB, "0.0")
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(cena / Form1.MASHTAB, "0.0")
                                    End If

                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = KOLVOPROVOD
                                    Try
                                        ' This is the same DataGridView1 lookup and catalogue
                                        ' match as in the empty-grid branch, applied to the row
                                        ' just appended.
                                        Dim provod4 As Integer = 0
                                        Dim predimush As String = ""
                                        Try
                                            For g4 As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 Step 1
                                                If Первоначальная_База.DataGridView1.Item(1, g4).Value = varAttributesBl(2).TextString Then
                                                    If Первоначальная_База.DataGridView1.Item(8, g4).Value <> "" Then predimush = Первоначальная_База.DataGridView1.Item(8, g4).Value
                                                    provod4 = g4
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        For xx = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                            Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, xx).Value.ToString.Split("^")
                                            If proverka_pr.Length <= provod4 Then ReDim Preserve proverka_pr(provod4)
                                            Dim neobsh As Integer = 0
                                            Try
                                                If predimush <> "" Then
                                                    If predimush.Contains(Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value + " " + Первоначальная_База.DataGridView5.Item(7, xx).Value) Then
                                                        neobsh = 1
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try


                                            If Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value = nazvanie And (proverka_pr(provod4) = "1" Or neobsh = 1) Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, xx).Value
                                                Exit For
                                            Else
                                                If xx = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value <> nazvanie Or (proverka_pr(provod4) <> "1")) Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If

                        Next
                    End If
                Next
            End If

            ' The second section reads attribute 13, unless it is empty or "0". It is a
            ' '^'-separated list whose items are '*'-separated, and only the first part of each
            ' item is used as the name. For example, "A*2^B*1" yields "A" and "B". Each name adds
            ' cena / MASHTAB, with no multiplier, tooltip or Tags.
            Try
                If varAttributesBl(13).TextString <> "" And varAttributesBl(13).TextString <> "0" Then
                    Dim MASSIV_ATRIBYT_K() As String
                    MASSIV_ATRIBYT_K = varAttributesBl(13).TextString.ToString.Split("^")
                    For gt As Integer = 0 To MASSIV_ATRIBYT_K.Length - 1 Step 1
                        Dim massiv As String() = MASSIV_ATRIBYT_K(gt).Split("*")
                        nazvanie = massiv(0)
                        If DataGridView201.Rows.Count = 0 Then
                            DataGridView201.Rows.Add()
                            DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                            DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                            If vid_bloka = "2. Только опора" And podcena = "" Then
                            Else
                                ' In this section only the value is set. The tooltip and both Tags
                                ' keep their defaults.
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(cena / Form1.MASHTAB, "0.0")
                            End If
                            Try
                                ' Here a catalogue row matches on its name alone, and the first
                                ' match fills column 4. Reaching the last row without a match
                                ' paints column 3 red when its name differs or its flag at index
                                ' proect is "1". Or evaluates both sides, so an out-of-range
                                ' proect throws into the Catch and the row stays unpainted.
                                For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                    Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, v).Value.ToString.Split("^")
                                    If Первоначальная_База.DataGridView5.Item(1, v).Value + " " + Первоначальная_База.DataGridView5.Item(2, v).Value = nazvanie Then
                                        DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, v).Value
                                        Exit For
                                    Else
                                        If v = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, v).Value + " " + Первоначальная_База.DataGridView5.Item(2, v).Value <> nazvanie Or (proverka_pr(proect) = "1")) Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Else
                            ' For an existing name only the value grows, by cena / MASHTAB. A name
                            ' that is not found is appended through the same setup and catalogue
                            ' lookup as the empty-grid branch above.
                            For y = 0 To DataGridView201.Rows.Count - 1 Step 1
                                If DataGridView201.Item(1, y).Value = nazvanie Then
                                    If vid_bloka = "2. Только опора" And podcena = "" Then
                                    Else
                                        DataGridView201.Item(2, y).Value = Format(CDbl(DataGridView201.Item(2, y).Value) + cena / Form1.MASHTAB, "0.0")
                                    End If
                                    Exit For
                                Else
                                    If y = DataGridView201.Rows.Count - 1 Then
                                        DataGridView201.Rows.Add()
                                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                                        If vid_bloka = "2. Только опора" And podcena = "" Then
                                        Else
                                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format(cena / Form1.MASHTAB, "0.0")
                                        End If
                                        Try
                                            For v = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                                Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, v).Value.ToString.Split("^")
                                                If Первоначальная_База.DataGridView5.Item(1, v).Value + " " + Первоначальная_База.DataGridView5.Item(2, v).Value = nazvanie Then
                                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, v).Value
                                                    Exit For
                                                Else
                                                    If v = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, v).Value + " " + Первоначальная_База.DataGridView5.Item(2, v).Value <> nazvanie Or (proverka_pr(proect) = "1")) Then
                                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try

            ' The third section reads attribute 18, unless it is empty or "0", split on ';'.
            ' Exactly two parts give trosK 2, and any other count gives 1. The name is "Трос "
            ' followed by the first part. For example, "M;M" gives "Трос M" with trosK 2, and
            ' "a;b;c" gives trosK 1.
            Try
                If varAttributesBl(18).TextString <> "" And varAttributesBl(18).TextString <> "0" Then
                    Dim nameprovod() As String = varAttributesBl(18).TextString.ToString.Split(";")
                    Dim trosK As Integer = 1
                    If nameprovod.Length = 2 Then trosK = 2
                    nazvanie = "Трос " + nameprovod(0)
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = "0"
                        If vid_bloka = "2. Только опора" And podcena = "" Then
                        Else
                            ' Example: cena 100, trosK 2 and MASHTAB 1 give the value "200.0" and
                            ' the tooltip "100.0". As in the first section, the tooltip ignores
                            ' the multiplier and column 2's Tag records trosK.
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((cena * trosK) / Form1.MASHTAB, "0.0")
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(cena / Form1.MASHTAB, "0.0")
                        End If

                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = trosK
                        Try
                            ' This catalogue lookup follows the same name-only match and last-row
                            ' red rule as the attribute 13 section, including the read of index
                            ' proect.
                            For xx = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, xx).Value.ToString.Split("^")
                                If Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value = nazvanie Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, xx).Value
                                    Exit For
                                Else
                                    If xx = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value <> nazvanie Or (proverka_pr(proect) = "1")) Then
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' A matching row gets (cena * trosK) / MASHTAB added to its value and cena
                        ' / MASHTAB added to its tooltip. The first matching row wins.
                        For y = 0 To DataGridView201.Rows.Count - 1 Step 1
                            If DataGridView201.Item(1, y).Value = nazvanie Then
                                If vid_bloka = "2. Только опора" And podcena = "" Then
                                Else
                                    DataGridView201.Item(2, y).Value = Format(CDbl(DataGridView201.Item(2, y).Value) + (cena * trosK) / Form1.MASHTAB, "0.0")
                                    DataGridView201.Item(2, y).ToolTipText = Format(CDbl(DataGridView201.Item(2, y).ToolTipText) + cena / Form1.MASHTAB, "0.0")
                                End If
                                Exit For
                            Else
                                If y = DataGridView201.Rows.Count - 1 Then
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = nazvanie
                                    ' Value and tooltip start at "0" so that a skipped "2. Только
                                    ' опора" addition still leaves numeric text in both.
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = "0"
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = "0"
                                    If vid_bloka = "2. Только опора" And podcena = "" Then
                                    Else
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Format((cena * trosK) / Form1.MASHTAB, "0.0")
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).ToolTipText = Format(cena / Form1.MASHTAB, "0.0")
                                    End If
                                    ' The appended cable row records trosK in column 2's Tag, as
                                    ' in the empty-grid case at 280.
                                    DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Tag = trosK
                                    Try
                                        For xx = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step 1
                                            Dim proverka_pr() As String = Первоначальная_База.DataGridView5.Item(10, xx).Value.ToString.Split("^")
                                            If Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value = nazvanie Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Первоначальная_База.DataGridView5.Item(7, xx).Value
                                                Exit For
                                            Else
                                                If xx = Первоначальная_База.DataGridView5.Rows.Count - 1 And (Первоначальная_База.DataGridView5.Item(1, xx).Value + " " + Первоначальная_База.DataGridView5.Item(2, xx).Value <> nazvanie Or (proverka_pr(proect) = "1")) Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = Color.Red
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If

                        Next
                    End If
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub
End Class
