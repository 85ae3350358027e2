' Rewrites one specification string so that each line item is assigned to the grid rows that
' actually serve it, splitting its quantity across several points when needed. SPEC finds each
' item's row in Первоначальная_База.DataGridView2 by joining column 1, a space and the DISTANCE
' column. It may first swap the item for a row listed in column 14 that carries the current
' marcaOPOR in column 22. It then distributes the quantity over the ";"-separated points in prov,
' using column 16 of that row or of its column-14 rows. It rebuilds specif and keeps the parallel
' Razdel list aligned with the expanded items. marcaOPOR and zavodOPOR are form state shared
' across calls, and the first call that finds marcaOPOR empty seeds them.
Imports System.Data.SqlServerCe
Imports System.Net.Mail
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Partial Public Class Form1

    ''' <summary>
    ''' specif is "*"-separated: fields 0 and 1 are the mark and plant, and from field 4 on come
    ''' triples of name, quantity and unit, with triple q starting at index q*3+4. Razdel holds one
    ''' "*"-field per triple at index q+1. otvet is not read. Any exception escaping the inner
    ''' handlers lands in the outer Catch before specif or Razdel are reassigned, so the caller's
    ''' strings stay as they were.
    ''' </summary>
    Sub SPEC(ByRef specif As String, ByVal prov As String, ByVal otvet As String, ByRef Razdel As String)
        Try

            Dim spliter() As String = specif.ToString.Split("*")
            Dim spliter1() As String = Razdel.ToString.Split("*")
            ' Only the first call after marcaOPOR is cleared takes the mark and plant from this
            ' specif. Later calls overwrite fields 0 and 1 of specif with the stored values when
            ' it is rebuilt at the end.
            If marcaOPOR = "" Then
                marcaOPOR = spliter(0)
                zavodOPOR = spliter(1)

            End If
            Dim q = 0.0
            ' j is the index of the last whole triple. With 10 fields, (10 - 4) / 3 - 1 = 1, so
            ' triples 0 and 1 are processed. A partial triple at the end is skipped.
            Dim j = (spliter.Length - 4) / 3 - 1

            While q <= j
                ' ogr is the item name. It is matched against the row key column 1 + " " +
                ' DISTANCE, the same key format that column 14 lists use.
                Dim ogr = spliter(q * 3 + 4)
                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                    ' Only the first row whose key equals the item name is handled, because of the
                    ' Exit For further down. An item with no matching row passes through
                    ' unchanged.
                    If Первоначальная_База.DataGridView2(1, i).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, i).Value = ogr Then

                        Try
                            ' Column 22 holds "^"-separated marks. The substitution below only
                            ' runs when that list is present, non-empty and lacks marcaOPOR as an
                            ' exact element.
                            Dim op_do As Boolean = Not Первоначальная_База.DataGridView2(22, i).Value Is DBNull.Value
                            If op_do = True Then
                                If Первоначальная_База.DataGridView2(22, i).Value <> "" Then
                                    Dim proverka = 0
                                    Dim otv_do() As String = Первоначальная_База.DataGridView2(22, i).Value.Split("^")
                                    For t = 0 To otv_do.Length - 1
                                        If otv_do(t) = marcaOPOR Then
                                            proverka = 1
                                            Exit For
                                        End If
                                    Next
                                    If proverka = 0 Then
                                        If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                            ' Column 14 holds "^"-separated keys of related rows.
                                            ' Each key is resolved to its row, and the first one
                                            ' whose column 22 list contains marcaOPOR exactly
                                            ' replaces the item's name.
                                            Dim ogr_do() As String = Первоначальная_База.DataGridView2(14, i).Value.Split("^")

                                            Try
                                                For l = 0 To ogr_do.Length - 1
                                                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                        If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value = ogr_do(l) Then

                                                            Dim op_do1 As Boolean = Not Первоначальная_База.DataGridView2(22, k).Value Is DBNull.Value
                                                            If op_do1 = True Then
                                                                ' Contains is only a quick substring filter. The
                                                                ' split loop below then requires an exact element
                                                                ' match, so a mark that merely contains marcaOPOR as
                                                                ' a substring is not accepted.
                                                                If Первоначальная_База.DataGridView2(22, k).Value.Contains(marcaOPOR) = True Then

                                                                    Dim otv_do1() As String = Первоначальная_База.DataGridView2(22, k).Value.Split("^")
                                                                    For g = 0 To otv_do1.Length - 1
                                                                        If marcaOPOR = otv_do1(g) Then
                                                                            ' Only the name in the triple changes. Row i is
                                                                            ' still the one whose columns 14 and 16 drive the
                                                                            ' splitting after label A. The new name is what the
                                                                            ' "own row" branches write out.
                                                                            spliter(q * 3 + 4) = ogr_do(l)
                                                                            GoTo A
                                                                        End If
                                                                    Next

                                                                End If
                                                            End If

                                                            ' Only the first grid row carrying a given key is
                                                            ' considered. The search then moves to the next key
                                                            ' in the column 14 list.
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
                    A:
                        ' Column 16 lists the points row i serves. An empty value or "0" means the
                        ' item keeps its original triple untouched.
                        Dim pp As Boolean = (Первоначальная_База.DataGridView2(16, i).Value <> "") And (Первоначальная_База.DataGridView2(16, i).Value <> "0")

                        If pp = True Then

                            Dim raza As String = ""
                            Dim proverka_c_c As String()
                            ' Each prov entry is compared after removing one leading space. "A; B"
                            ' therefore yields A and B, but two leading spaces would leave one in
                            ' place.
                            proverka_c_c = prov.Split(";")
                            Dim zn = 0
                            Dim thr As String = ""
                            Try
                                ' zn becomes 1 as soon as any entry differs from the first.
                                ' All-identical entries, or a single entry, take the simpler
                                ' whole-quantity branch further down.
                                For kk = 0 To proverka_c_c.Length - 1


                                    Dim c_c = proverka_c_c(kk)


                                    If c_c.StartsWith(" ") Then
                                        c_c = c_c.Remove(0, 1)
                                    End If
                                    If thr = "" Then
                                        thr = c_c
                                    Else
                                        If thr <> c_c Then
                                            zn = 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            If zn = 1 Then
                                Dim ss = 0
                                Try
                                    ' The first pass counts in ss the points that row i does not
                                    ' serve directly and that no row listed in its column 14
                                    ' serves either. Those points are left out of the divisor for
                                    ' the shares. A point is not counted when row i has no column
                                    ' 14 list.
                                    For jk = 0 To proverka_c_c.Length - 1
                                        Dim c_c = proverka_c_c(jk)
                                        If c_c.StartsWith(" ") Then
                                            c_c = c_c.Remove(0, 1)
                                        End If

                                        If Первоначальная_База.DataGridView2(16, i).Value.Contains(c_c) = False Then

                                            If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                                Dim ogr_do() As String = Первоначальная_База.DataGridView2(14, i).Value.Split("^")
                                                Try
                                                    Dim otractor = 0
                                                    For l = 0 To ogr_do.Length - 1
                                                        For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                            If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value = ogr_do(l) Then

                                                                If Первоначальная_База.DataGridView2(16, k).Value.Contains(c_c) = True Then
                                                                    ' Setting l to its last value ends the For l loop
                                                                    ' after this pass. otractor records that a serving
                                                                    ' row was found, so ss is not incremented.
                                                                    l = ogr_do.Length - 1
                                                                    otractor = 1
                                                                End If

                                                                Exit For
                                                            End If
                                                        Next
                                                        ' The test sits after each key's search, so it fires
                                                        ' only on the last key. It increments ss only when
                                                        ' no key matched. otractor is reset for each point.
                                                        If l = ogr_do.Length - 1 And otractor = 0 Then
                                                            ss = ss + 1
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

                                ' r is the quantity already handed out, sc the number of points
                                ' already served, and deystv is written but not read afterwards.
                                Dim r As Integer = 0
                                Dim sc As Integer = 0
                                Dim deystv = ""
                                ' Each served point gets a whole share of what is left, divided by
                                ' the served points still to come (points - ss - sc). Example: 6
                                ' pieces over 3 points give 2 each, 5 pieces give 1, 2 and 2. r totals
                                ' the shares handed out so far, so the parts never exceed the item's
                                ' quantity.
                                For jk = 0 To proverka_c_c.Length - 1

                                    Dim c_c = proverka_c_c(jk)
                                    If c_c.StartsWith(" ") Then
                                        c_c = c_c.Remove(0, 1)
                                    End If

                                    If Первоначальная_База.DataGridView2(16, i).Value.Contains(c_c) = False Then

                                        If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then

                                            Dim ogr_do() As String = Первоначальная_База.DataGridView2(14, i).Value.Split("^")
                                            Try
                                                Dim otractor = 0
                                                For l = 0 To ogr_do.Length - 1

                                                    For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                        If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value = ogr_do(l) Then

                                                            If Первоначальная_База.DataGridView2(16, k).Value.Contains(c_c) = True Then
                                                                If raza = "" Then
                                                                    ' Integer division drops the remainder. It therefore
                                                                    ' lands on later points, which each see a larger
                                                                    ' remaining amount divided by fewer remaining
                                                                    ' points. A divisor of zero throws here inside the
                                                                    ' per-point Try, so that point is skipped.
                                                                    Dim dolya As Integer = (CInt(spliter(q * 3 + 5)) - r) \ (proverka_c_c.Length - ss - sc)
                                                                    If dolya + r <= CInt(spliter(q * 3 + 5)) Then

                                                                        ' Pieces are appended as key*share*шт., so raza
                                                                        ' always grows by whole triples. Each piece is
                                                                        ' credited to the first column-14 row that serves
                                                                        ' the point, not to row i.
                                                                        raza = raza + Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value + "*" + CStr(dolya) + "*" + "шт."
                                                                        r = r + dolya
                                                                        sc = sc + 1
                                                                    End If

                                                                Else
                                                                    Dim dolya As Integer = (CInt(spliter(q * 3 + 5)) - r) \ (proverka_c_c.Length - ss - sc)
                                                                    If dolya + r <= CInt(spliter(q * 3 + 5)) Then
                                                                        raza = raza + "*" + Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value + "*" + CStr(dolya) + "*" + "шт."
                                                                        r = r + dolya
                                                                        sc = sc + 1
                                                                    End If
                                                                End If

                                                                ' Once a point has been assigned, the key loop is
                                                                ' ended so one point is credited at most once.
                                                                l = ogr_do.Length - 1
                                                                otractor = 1
                                                                deystv = Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value
                                                            End If

                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        End If

                                    Else

                                        ' When row i itself serves the point, the share goes to
                                        ' the item's own name, which may be the substituted name
                                        ' from the column-22 step. This branch is outside any
                                        ' inner Try, so a zero divisor here aborts the whole call.
                                        If raza = "" Then
                                            Dim dolya As Integer = (CInt(spliter(q * 3 + 5)) - r) \ (proverka_c_c.Length - ss - sc)
                                            If dolya + r <= CInt(spliter(q * 3 + 5)) Then
                                                raza = raza + spliter(q * 3 + 4) + "*" + CStr(dolya) + "*" + "шт."
                                                r = r + dolya
                                                sc = sc + 1
                                            End If

                                        Else
                                            Dim dolya As Integer = (CInt(spliter(q * 3 + 5)) - r) \ (proverka_c_c.Length - ss - sc)
                                            If dolya + r <= CInt(spliter(q * 3 + 5)) Then
                                                raza = raza + "*" + spliter(q * 3 + 4) + "*" + CStr(dolya) + "*" + "шт."
                                                r = r + dolya
                                                sc = sc + 1
                                            End If

                                        End If

                                    End If


                                Next

                            Else

                                ' With a single distinct point, row i keeps the item when it
                                ' serves the point itself and raza stays empty. Otherwise the
                                ' whole quantity moves to the first column-14 row that serves the
                                ' point.
                                Dim privyaz As String = proverka_c_c(0)
                                If Первоначальная_База.DataGridView2(16, i).Value.Contains(privyaz) = False Then

                                    If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                        Dim ogr_do() As String = Первоначальная_База.DataGridView2(14, i).Value.Split("^")
                                        Try
                                            For l = 0 To ogr_do.Length - 1

                                                For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                                                    If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value = ogr_do(l) Then

                                                        If Первоначальная_База.DataGridView2(16, k).Value.Contains(privyaz) = True Then

                                                            raza = Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value + "*" + spliter(q * 3 + 5) + "*" + "шт."


                                                            l = ogr_do.Length - 1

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
                            ' When raza is empty, the triple is left exactly as it came in.
                            If raza <> "" Then
                                Try
                                    Dim spliter2() As String = raza.Split("*")
                                    Dim r1 = spliter2.Length / 3 - 1
                                    Dim i1 = 0.0
                                    While i1 <= r1
                                        Dim j1 = spliter2.Length / 3 - 1
                                        Dim k1 = 0.0
                                        While k1 <= j1
                                            If i1 <> k1 Then

                                                ' Pieces with the same name are summed into the
                                                ' first occurrence, and each later one is blanked
                                                ' with "-0". For example, A*2*шт.*B*2*шт.*A*1*шт.
                                                ' becomes A*3*шт.*B*2*шт. once the blanked fields
                                                ' are dropped.
                                                If spliter2(i1 * 3) = spliter2(k1 * 3) And spliter2(k1 * 3) <> "-0" Then

                                                    ' Pieces with the unit шт. are added as integers.
                                                    ' Any other unit is added as a decimal and formatted
                                                    ' with two decimal places.
                                                    If spliter2(i1 * 3 + 2) = "шт." Then
                                                        spliter2(i1 * 3 + 1) = CInt(spliter2(i1 * 3 + 1)) + CInt(spliter2(k1 * 3 + 1))
                                                    Else
                                                        spliter2(i1 * 3 + 1) = Format(CDbl(spliter2(i1 * 3 + 1)) + CDbl(spliter2(k1 * 3 + 1)), "0.00")
                                                    End If

                                                    ' Marking all three fields keeps the array a
                                                    ' multiple of three. The outer scan then skips this
                                                    ' slot through the "-0" test on its name.
                                                    spliter2(k1 * 3) = "-0"
                                                    spliter2(k1 * 3 + 1) = "-0"
                                                    spliter2(k1 * 3 + 2) = "-0"

                                                End If
                                            End If
                                            k1 = k1 + 1
                                        End While
                                        i1 = i1 + 1
                                    End While

                                    raza = ""
                                    For g = 0 To spliter2.Length - 1

                                        If spliter2(g) <> "-0" Then
                                            raza = raza + spliter2(g) + "*"
                                        End If

                                    Next
                                    If raza.EndsWith("*") Then
                                        raza = raza.Remove(raza.Length - 1, 1)
                                    End If
                                Catch ex As Exception

                                End Try

                                ' The whole merged list is stored in the name slot, so one
                                ' original triple may expand into several. The quantity and unit
                                ' slots are set to "&" below so the rebuild drops them.
                                spliter(q * 3 + 4) = raza
                                Try
                                    ' The Razdel field for this item is repeated once per
                                    ' resulting piece, "*"-joined. This keeps Razdel's fields
                                    ' aligned with the triples of the rebuilt specif. Two pieces
                                    ' for a field X give X*X.
                                    If Razdel <> "" Then
                                        Dim raza1() As String = raza.Split("*")
                                        Dim thr45 = ""
                                        Dim r45 = raza1.Length / 3 - 1
                                        Dim i45 = 0.0
                                        While i45 <= r45
                                            If i45 = 0 Then
                                                thr45 = spliter1(q + 1)
                                            Else
                                                thr45 = thr45 + "*" + spliter1(q + 1)
                                            End If
                                            i45 = i45 + 1
                                        End While
                                        spliter1(q + 1) = thr45

                                    End If
                                Catch ex As Exception

                                End Try
                                spliter(q * 3 + 5) = "&"
                                spliter(q * 3 + 6) = "&"
                            End If

                        End If

                        ' Only the first grid row matching the item name is processed per triple.
                        Exit For
                    End If
                Next
                q = q + 1
            End While
            ' specif is rebuilt from the edited array. Every "&" placeholder is dropped, and a "*"
            ' is placed after each remaining field except when that field is the array's last
            ' element.
            specif = ""
            ' The stored mark and plant always replace the incoming first two fields. A specif
            ' from a different mark is therefore relabelled.
            spliter(0) = marcaOPOR
            spliter(1) = zavodOPOR
            For y = 0 To spliter.Length - 1
                If spliter(y) <> "&" Then
                    If y = spliter.Length - 1 Then
                        specif = specif + spliter(y)

                    Else
                        specif = specif + spliter(y) + "*"

                    End If
                End If


            Next
            ' When the array ends with "&" placeholders, the loop leaves a trailing "*", which is
            ' removed here.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
            Try

                ' Razdel is only rewritten when it was non-empty on entry. It is rejoined from the
                ' possibly expanded fields with the same "*" separator.
                If Razdel <> "" Then
                    Razdel = ""
                    For d = 0 To spliter1.Length - 1
                        If d = 0 Then
                            Razdel = spliter1(d)
                        Else
                            Razdel = Razdel + "*" + spliter1(d)
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


End Class
