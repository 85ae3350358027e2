' Rewrites a "*"-delimited specification string so that each listed item is replaced, where
' needed, by substitute items from the DataGridView2 grid on Первоначальная_База, splitting the
' item's quantity among substitutes when several grades are required. SPEC first swaps an item for
' a substitute that the grid marks as fitting Form1.marcaOPOR. Then, for items whose row has grade
' text, it matches the semicolon-separated grades in prov against the row and its substitutes and
' builds a replacement list of name*quantity*unit triples. Duplicate names in that list are
' merged, the new triples take the item's place, and the parallel Razdel string is widened so it
' keeps one entry per item. Form1.marcaOPOR and Form1.zavodOPOR are shared state: they are filled
' from the spec only when empty, and are written back into its first two fields.
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column index paired with column 1: a row's key is column 1's value, a space, then this
    ''' column's value, and every lookup below compares against that key.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' specif holds the values copied into Form1.marcaOPOR and Form1.zavodOPOR at indices 0 and 1,
    ''' two fields passed through unchanged, then name, quantity and unit triples from index 4. Both
    ''' specif and Razdel are rewritten in place. An exception not caught by an inner handler
    ''' reaches the outer handler, which ends the method with specif and Razdel as they were.
    ''' </summary>
    Public Sub SPEC(ByRef specif As String, ByVal prov As String, ByVal otvet As String, ByRef Razdel As String)
        Try
            Dim KolStr As Double
            Dim strA() As String
            strA = specif.ToString.Split("*")
            Dim mas() As String
            ' mas(0) is kept as is, and mas(i + 1) belongs to spec item i. That is why it is
            ' widened below when an item expands into several triples.
            mas = Razdel.ToString.Split("*")

            ' Only a call made while Form1.marcaOPOR is empty sets these shared fields. Later
            ' calls reuse them and write them over the incoming header at the end.
            If Form1.marcaOPOR = "" Then
                Form1.marcaOPOR = strA(0)
                Form1.zavodOPOR = strA(1)
            End If

            ' Index of the last item triple: for 10 fields, (10 - 4) / 3 - 1 = 1, so items 0 and
            ' 1, at indices 4 and 7, are visited.
            KolStr = (strA.Length - 4) / 3 - 1

            For i = 0 To KolStr Step 1

                Dim stroka As String = strA(i * 3 + 4)

                ' Linear scan for the row whose key equals the item name. Only the first match is
                ' processed, because of the Exit For at the end of the If block.
                For f = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    If Первоначальная_База.DataGridView2.Item(1, f).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, f).Value = stroka Then
                        Try
                            ' Column 22 holds a ^-separated list of marcaOPOR values the row fits.
                            ' An empty or DBNull list, or one that contains the current value as
                            ' an exact element, leaves the item name unchanged.
                            If Первоначальная_База.DataGridView2.Item(22, f).Value Is DBNull.Value Then

                            Else
                                If Первоначальная_База.DataGridView2.Item(22, f).Value <> "" Then
                                    Dim kol As Integer = 0
                                    For Each sst As String In Первоначальная_База.DataGridView2.Item(22, f).Value.ToString.Split("^")
                                        If sst = Form1.marcaOPOR Then
                                            kol = 1
                                            Exit For
                                        End If
                                    Next
                                    If kol = 0 Then
                                        If Первоначальная_База.DataGridView2.Item(14, f).Value <> "" And Первоначальная_База.DataGridView2.Item(14, f).Value <> Nothing Then
                                            ' Column 14 lists the row's substitutes as ^-separated
                                            ' keys. The first one whose own column 22 list
                                            ' contains Form1.marcaOPOR exactly replaces the item
                                            ' name, and control jumps to ed.
                                            Dim masOboznacRazd() As String = Первоначальная_База.DataGridView2.Item(14, f).Value.ToString.Split("^")

                                            Try
                                                For g = 0 To masOboznacRazd.Length - 1
                                                    For h = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value = masOboznacRazd(g) Then

                                                            If Первоначальная_База.DataGridView2.Item(22, h).Value Is DBNull.Value = False Then


                                                                ' Contains is only a quick filter. The loop below
                                                                ' requires an exact element match, so a list holding
                                                                ' a longer value that includes marcaOPOR does not
                                                                ' qualify.
                                                                If Первоначальная_База.DataGridView2.Item(22, h).Value.ToString.Contains(Form1.marcaOPOR) Then
                                                                    Dim masOborud() As String = Первоначальная_База.DataGridView2.Item(22, h).Value.ToString.Split("^")


                                                                    For g1 = 0 To masOborud.Length - 1
                                                                        If Form1.marcaOPOR = masOborud(g1) Then
                                                                            strA(i * 3 + 4) = masOboznacRazd(g)
                                                                            GoTo ed
                                                                        End If
                                                                    Next
                                                                End If

                                                            End If


                                                            ' Only the first grid row with this substitute's key
                                                            ' is examined.
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
' Reached after the substitute check whether or not a swap happened. The rest still reads row f,
' the original item's row, although strA(i * 3 + 4) may now hold the substitute's name.
ed:
                        ' Column 16 is the row's grade text. Rows with none, or with "0", get no
                        ' grade handling and keep their triple.
                        If Первоначальная_База.DataGridView2.Item(16, f).Value <> "" And Первоначальная_База.DataGridView2.Item(16, f).Value <> "0" Then
                            Dim ogr As String
                            ogr = ""
                            ' prov is a ;-separated grade list, and one leading space per entry is
                            ' stripped before comparing. This loop sets prAr to 1 as soon as two
                            ' entries differ: "A; B" gives 1, while "A; A" gives 0.
                            Dim delimet2() As String = prov.Split(";")
                            Dim prAr As Integer = 0
                            Dim pt As String = ""
                            Try
                                For e = 0 To delimet2.Length - 1
                                    Dim odv As String = delimet2(e)
                                    If odv.StartsWith(" ") Then
                                        odv = odv.Remove(0, 1)
                                    End If
                                    If pt = "" Then
                                        pt = odv
                                    Else
                                        If pt <> odv Then
                                            prAr = 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' With several distinct grades the quantity is shared out. This first
                            ' pass counts in m1 the grades that row f lacks and that no substitute
                            ' in column 14 carries; those grades get no share.
                            If prAr = 1 Then
                                Dim m1 As Integer = 0
                                Try
                                    For e = 0 To delimet2.Length - 1
                                        Dim odv As String = delimet2(e)
                                        If odv.StartsWith(" ") Then
                                            odv = odv.Remove(0, 1)
                                        End If
                                        ' Grades present in row f need no substitute and are not
                                        ' counted.
                                        If Первоначальная_База.DataGridView2.Item(16, f).Value.ToString.Contains(odv) = False Then

                                            If Первоначальная_База.DataGridView2.Item(14, f).Value <> "" And Первоначальная_База.DataGridView2.Item(14, f).Value <> Nothing Then
                                                Dim masOboznacRazd() As String = Первоначальная_База.DataGridView2.Item(14, f).Value.ToString.Split("^")
                                                Try
                                                    Dim mh As Integer = 0
                                                    For g = 0 To masOboznacRazd.Length - 1
                                                        For h = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value = masOboznacRazd(g) Then

                                                                If Первоначальная_База.DataGridView2.Item(16, h).Value.ToString.Contains(odv) Then
                                                                    ' Setting g to the last index ends the outer loop
                                                                    ' after this iteration and makes the check below see
                                                                    ' mh = 1, so a covered grade is not counted.
                                                                    g = masOboznacRazd.Length - 1
                                                                    mh = 1
                                                                End If


                                                                Exit For
                                                            End If
                                                        Next
                                                        ' True only on the final substitute when none of
                                                        ' them covered the grade. A grade missing from row f
                                                        ' is not counted when column 14 is empty, because
                                                        ' this loop never runs.
                                                        If g = masOboznacRazd.Length - 1 And mh = 0 Then
                                                            m1 = m1 + 1
                                                        End If

                                                    Next
                                                Catch ex As Exception

                                                End Try

                                            End If

                                        Else

                                        End If

                                    Next
                                Catch ex As Exception

                                End Try
                                ' m2 is the quantity already handed out and m3 the number of
                                ' grades already served; both feed the share formula. A zero
                                ' divisor throws into the outermost handler.
                                Dim m2 As Integer = 0
                                Dim m3 As Integer = 0
                                Dim yst As String = ""

                                For e = 0 To delimet2.Length - 1
                                    Dim odv As String = delimet2(e)
                                    If odv.StartsWith(" ") Then
                                        odv = odv.Remove(0, 1)
                                    End If
                                    ' A grade that row f lacks goes to the first substitute whose
                                    ' column 16 contains it, under that substitute's key. A grade
                                    ' that row f has goes to the current item name.
                                    If Первоначальная_База.DataGridView2.Item(16, f).Value.ToString.Contains(odv) = False Then

                                        If Первоначальная_База.DataGridView2.Item(14, f).Value <> "" And Первоначальная_База.DataGridView2.Item(14, f).Value <> Nothing Then
                                            Dim masOboznacRazd() As String = Первоначальная_База.DataGridView2.Item(14, f).Value.ToString.Split("^")
                                            Try
                                                Dim mh As Integer = 0
                                                For g = 0 To masOboznacRazd.Length - 1
                                                    For h = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value = masOboznacRazd(g) Then

                                                            If Первоначальная_База.DataGridView2.Item(16, h).Value.ToString.Contains(odv) Then
                                                                If ogr = "" Then
                                                                    ' Each grade gets an equal share of the quantity
                                                                    ' over the grades that can be served, n - m1. For
                                                                    ' example, take quantity 6 and grades "A; B; C",
                                                                    ' where the fitting has A, a substitute has B and
                                                                    ' nothing has C. Then m1 = 1, so A and B each get 6
                                                                    ' / 2 = 3. Each share is a whole part of what is left
                                                                    ' (m2 handed out) over the grades still to be served
                                                                    ' (m3 served), so 5 over A and B gives 2 and 3.
                                                                    Dim dolya As Integer = (CInt(strA(i * 3 + 5)) - m2) \ (delimet2.Length - m1 - m3)
                                                                    If dolya + m2 <= CInt(strA(i * 3 + 5)) Then
                                                                        ogr = ogr + Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value + "*" + CStr(dolya) + "*" + "шт."
                                                                        m2 = m2 + dolya
                                                                        m3 = m3 + 1
                                                                    End If
                                                                Else
                                                                    Dim dolya As Integer = (CInt(strA(i * 3 + 5)) - m2) \ (delimet2.Length - m1 - m3)
                                                                    If dolya + m2 <= CInt(strA(i * 3 + 5)) Then
                                                                        ' Every triple after the first is prefixed with "*",
                                                                        ' so ogr stays one flat name*quantity*unit list.
                                                                        ogr = ogr + "*" + Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value + "*" + CStr(dolya) + "*" + "шт."
                                                                        m2 = m2 + dolya
                                                                        m3 = m3 + 1
                                                                    End If
                                                                End If

                                                                ' Only the first substitute carrying the grade
                                                                ' receives it; setting g ends the search over column
                                                                ' 14.
                                                                g = masOboznacRazd.Length - 1
                                                                mh = 1
                                                                yst = Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value
                                                            End If


                                                            Exit For
                                                        End If
                                                    Next

                                                Next
                                            Catch ex As Exception

                                            End Try

                                        End If

                                    Else
                                        If ogr = "" Then
                                            ' Row f carries this grade, so the share goes to
                                            ' strA(i * 3 + 4), which is the item name or the
                                            ' substitute chosen above. Example: quantity 4 with
                                            ' grades "A; B", both in row f, gives 4 \ 2 = 2 and
                                            ' then (4 - 2) \ 1 = 2, so name*2*шт. appears twice
                                            ' and is merged later into name*4*шт.
                                            Dim dolya As Integer = (CInt(strA(i * 3 + 5)) - m2) \ (delimet2.Length - m1 - m3)
                                            If dolya + m2 <= CInt(strA(i * 3 + 5)) Then
                                                ogr = ogr + strA(i * 3 + 4) + "*" & dolya & "*" & "шт."
                                                m2 = m2 + dolya
                                                m3 = m3 + 1
                                            End If
                                        Else
                                            Dim dolya As Integer = (CInt(strA(i * 3 + 5)) - m2) \ (delimet2.Length - m1 - m3)
                                            If dolya + m2 <= CInt(strA(i * 3 + 5)) Then
                                                ogr = ogr + "*" + strA(i * 3 + 4) + "*" & dolya & "*" & "шт."
                                                m2 = m2 + dolya
                                                m3 = m3 + 1
                                            End If
                                        End If
                                    End If
                                Next

                            Else
                                ' All grades are equal, or there is only one, so nothing is split,
                                ' and ystr is used untrimmed. If row f lacks the grade, the whole
                                ' quantity moves to the first substitute whose column 16 contains
                                ' it. Otherwise ogr stays empty and the triple is left alone.
                                Dim ystr As String = delimet2(0)
                                If Первоначальная_База.DataGridView2.Item(16, f).Value.ToString.Contains(ystr) = False Then


                                    If Первоначальная_База.DataGridView2.Item(14, f).Value <> "" And Первоначальная_База.DataGridView2.Item(14, f).Value <> Nothing Then
                                        Dim masOboznacRazd() As String = Первоначальная_База.DataGridView2.Item(14, f).Value.ToString.Split("^")
                                        Try
                                            For g = 0 To masOboznacRazd.Length - 1
                                                For h = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value = masOboznacRazd(g) Then

                                                        If Первоначальная_База.DataGridView2.Item(16, h).Value.ToString.Contains(ystr) Then
                                                            ogr = Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value + "*" + strA(i * 3 + 5) + "*" + "шт."
                                                            g = masOboznacRazd.Length - 1
                                                        End If


                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try

                                    End If


                                End If
                            End If
                            If ogr <> "" Then
                                Try
                                    ' Merges triples that share a name: the later one's quantity
                                    ' is added to the earlier one, and all three of its fields are
                                    ' marked "-0". "шт." quantities add as integers, others as
                                    ' two-decimal numbers. Example: "X*3*шт.*X*3*шт." becomes
                                    ' "X*6*шт.".
                                    Dim it() As String = ogr.Split("*")

                                    For f1 = 0 To it.Length / 3 - 1
                                        For f2 = 0 To it.Length / 3 - 1
                                            If f1 <> f2 Then
                                                If it(f1 * 3) = it(f2 * 3) And it(f2 * 3) <> "-0" Then
                                                    If it(f1 * 3 + 2) = "шт." Then
                                                        it(f1 * 3 + 1) = CInt(it(f1 * 3 + 1)) + CInt(it(f2 * 3 + 1))
                                                    Else
                                                        it(f1 * 3 + 1) = Format(CDbl(it(f1 * 3 + 1)) + CDbl(it(f2 * 3 + 1)), "0.00")
                                                    End If
                                                    it(f2 * 3) = "-0"
                                                    it(f2 * 3 + 1) = "-0"
                                                    it(f2 * 3 + 2) = "-0"
                                                End If
                                            End If
                                        Next
                                    Next
                                    ' Rebuilds ogr from the fields not marked "-0", then drops the
                                    ' trailing separator.
                                    ogr = ""
                                    For f1 = 0 To it.Length - 1
                                        If it(f1) <> "-0" Then
                                            ogr = ogr + it(f1) + "*"
                                        End If
                                    Next
                                    If ogr.EndsWith("*") Then
                                        ogr = ogr.Remove(ogr.Length - 1, 1)
                                    End If
                                Catch ex As Exception

                                End Try

                                ' The item's name slot now holds one or more whole triples. The
                                ' old quantity and unit slots become "&" and are dropped when
                                ' specif is rejoined, so the item expands in place.
                                strA(i * 3 + 4) = ogr

                                Try
                                    ' Keeps Razdel aligned with the items: mas(i + 1) is repeated
                                    ' once per triple in ogr, so two triples turn S into S*S.
                                    If Razdel <> "" Then
                                        Dim kl As String()
                                        kl = ogr.Split("*")
                                        Dim it1 As String = ""
                                        For f5 = 0 To kl.Length / 3 - 1
                                            If f5 = 0 Then
                                                it1 = mas(i + 1)
                                            Else
                                                it1 = it1 + "*" + mas(i + 1)
                                            End If
                                        Next
                                        mas(i + 1) = it1
                                    End If
                                Catch ex As Exception

                                End Try

                                strA(i * 3 + 5) = "&"
                                strA(i * 3 + 6) = "&"

                            End If
                        End If
                        ' Only the first grid row whose key matches the item is used.
                        Exit For
                    End If
                Next


            Next
            ' Rejoins strA with "*", skipping the "&" slots, after the shared header values are
            ' put into fields 0 and 1.
            specif = ""
            strA(0) = Form1.marcaOPOR
            strA(1) = Form1.zavodOPOR

            For f = 0 To strA.Length - 1
                If strA(f) <> "&" Then
                    If f = strA.Length - 1 Then
                        specif = specif + strA(f)
                    Else
                        specif = specif + strA(f) + "*"
                    End If

                End If
            Next
            ' A trailing "*" remains when the last slot was "&", because the field before it
            ' already added the separator.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If

            Try
                ' Razdel is rejoined from mas only when it was non-empty; an empty Razdel stays
                ' empty.
                If Razdel <> "" Then
                    Razdel = ""
                    For f = 0 To mas.Length - 1
                        If f = 0 Then
                            Razdel = mas(f)
                        Else
                            Razdel = Razdel + "*" + mas(f)
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try


    End Sub
End Class
