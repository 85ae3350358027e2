' Rewrites a '*'-separated specification string, replacing each item that has a row in the
' DataGridView2 table of Первоначальная_База with component triples built from that row, the wire
' marks passed in, and section data from DataGridView5. Each item uses only the first row whose
' column 1 and DISTANCE column, joined by a space, equal its name. When marcaOPOR is set, the item
' name may first be swapped for a column-14 alternative whose column-22 list holds it. At most one
' of three branches, chosen by columns 16 and 17 and by whether otvet is empty, builds the
' composition, whose duplicate names are summed before it fills the item's slots.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlServerCe
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expands the items of specif in place. specif holds a leading element, then triples
    ''' name*quantity*unit, and optionally '#' followed by a tail. prov is a ';'-separated list of
    ''' wire marks. otvet is either empty or a second ';'-separated list paired with prov by
    ''' position. An item whose name matches a DataGridView2 row is replaced by the triples of its
    ''' composition, so "x*A*4*шт." may become "x*B*3*шт.*C*1*шт.". Items with no matching row or no
    ''' composition stay as they were. Errors are swallowed, and one that escapes the inner handlers
    ''' stops the method with a message, and specif is put back as it was given.
    ''' </summary>
    Public Sub SPECdop(ByRef specif As String, prov As String, otvet As String)
        ' specif is ByRef and is rewritten step by step below, so this copy is the only record of
        ' the caller's value when the outer Catch has to restore it.
        Dim specif0 As String = specif
        Try
            Dim specificacia As String = ""
            ' The part after '#' is set aside so that the triple parsing below sees only the head,
            ' and it is appended again after the rebuild. For example, "x*A*4*шт.#T" gives the
            ' head "x*A*4*шт." and the tail "T".
            If specif.Contains("#") = True Then
                Dim VN As String() = specif.Split("#")
                specif = VN(0)
                specificacia = VN(1)
            End If

            ' After the split, mas(0) is the leading element and item i occupies mas(i*3+1) for
            ' the name, mas(i*3+2) for the quantity and mas(i*3+3) for the unit.
            Dim mas As String() = specif.ToString.Split("*")
            ' The bound is computed with "/", so it is a Double and i is a Double too. With 7
            ' elements the bound is 6/3-1 = 1, so items 0 and 1 are visited. With 5 elements it is
            ' 0.33, so only item 0 is visited, and the incomplete tail is copied unchanged by the
            ' rebuild. The bound also keeps i*3+3 inside mas.
            For i = 0 To (mas.Length - 1) / 3 - 1
                ' nazvanie is read once, before any swap, so the row lookup always uses the name
                ' as given even if mas(i*3+1) is replaced further down.
                Dim nazvanie As String = mas(i * 3 + 1)

                ' Rows are scanned in grid order and the Exit For at the end of the match block
                ' stops at the first row whose joined name equals the item, so a later row with
                ' the same name is never used.
                For rr = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    If Первоначальная_База.DataGridView2.Item(1, rr).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, rr).Value = nazvanie Then
                        ' The swap step runs only when marcaOPOR is non-empty. Any exception
                        ' inside it is swallowed by its own Try, and the code then continues to
                        ' the composition step.
                        If marcaOPOR <> "" Then
                            Try
                                If Первоначальная_База.DataGridView2.Item(22, rr).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, rr).Value <> "" Then
                                        Dim anchor22 As Integer = 0
                                        ' Column 22 holds a '^'-separated list. An exact entry
                                        ' equal to marcaOPOR sets anchor22 to 1, which means the
                                        ' row already fits and no alternative is searched.
                                        Dim shablons = Первоначальная_База.DataGridView2.Item(22, rr).Value.ToString.Split("^")
                                        For yu = 0 To shablons.Length - 1
                                            If shablons(yu) = marcaOPOR Then
                                                anchor22 = 1
                                                Exit For
                                            End If
                                        Next
                                        ' With anchor22 still 0, the alternatives in column 14 of
                                        ' the same row are tried in order, and the first one whose
                                        ' own row lists marcaOPOR takes the item's name slot.
                                        If anchor22 = 0 Then

                                            'можно заменить
                                            If Первоначальная_База.DataGridView2.Item(14, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(14, rr).Value <> Nothing Then
                                                ' folk holds the '^'-separated alternative names
                                                ' from column 14. Each is matched against the same
                                                ' joined column-1 and DISTANCE name used for the
                                                ' item lookup.
                                                Dim folk = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                                Try
                                                    For c As Integer = 0 To folk.Length - 1
                                                        For uy As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            ' For each alternative only its first matching row
                                                            ' is checked, because the Exit For below runs
                                                            ' whether or not that row lists marcaOPOR.
                                                            If Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value = folk(c) Then
                                                                'можно заменить
                                                                If Первоначальная_База.DataGridView2.Item(22, uy).Value IsNot DBNull.Value Then
                                                                    ' Contains is only a quick prefilter. The split
                                                                    ' comparison below rejects a mark that appears only
                                                                    ' as part of a longer entry, such as marcaOPOR "M1"
                                                                    ' inside "M12".
                                                                    If Первоначальная_База.DataGridView2.Item(22, uy).Value.ToString.Contains(marcaOPOR) = True Then
                                                                        Dim dddd As String() = Первоначальная_База.DataGridView2.Item(22, uy).Value.ToString.Split("^")
                                                                        For y = 0 To dddd.Length - 1
                                                                            If marcaOPOR = dddd(y) Then
                                                                                ' Only the name slot changes. The composition below
                                                                                ' is still read from row rr, and the fallback
                                                                                ' entries that reuse mas(i*3+1) then carry the
                                                                                ' alternative's name. If no composition is built,
                                                                                ' the item keeps the new name with its original
                                                                                ' quantity and unit.
                                                                                mas(i * 3 + 1) = folk(c)
                                                                                ' The jump leaves both loops and the Try at once, so
                                                                                ' the first fitting alternative is kept. Without it,
                                                                                ' the c loop would go on and a later fitting
                                                                                ' alternative would overwrite the name.
                                                                                GoTo nezamena
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If

                                                                ' The search for this alternative ends after its
                                                                ' first matching row, whether or not that row fit.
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
                            Catch exp As Exception

                            End Try
                        End If
                        'декабрь
                        'если провода есть в элементе
                        'слелать строку аналогичную проводо
                        'составили строку состава
                        'в строку состава попали провода, другие элементы не попали
                        'строка состава содержит независимо от того сколько проводов как разъеденено
                        'можно заменить
nezamena:
                        ' sostav collects this item's composition as name*quantity*unit triples.
                        ' The first entry has no leading "*", and every later entry starts with
                        ' one, so the string never begins with a separator.
                        Dim sostav As String = ""
                        ' Branch 1 runs when column 16 is filled (neither empty nor "0") and
                        ' either column 17 is empty or "0" or otvet is empty. The other two
                        ' branches need the opposite cases, so at most one branch builds sostav
                        ' for a row.
                        If Первоначальная_База.DataGridView2.Item(16, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(16, rr).Value <> "0" And (Первоначальная_База.DataGridView2.Item(17, rr).Value = "" Or Первоначальная_База.DataGridView2.Item(17, rr).Value = "0" Or otvet = "") Then

                            ' The wire list comes from otvet when it is given and from prov
                            ' otherwise. Its length is also the divisor for the per-wire quantity
                            ' shares below.
                            Dim otvet_1 As String()
                            If otvet = "" Then
                                otvet_1 = prov.Split(";")
                            Else
                                otvet_1 = otvet.Split(";")
                            End If
                            ' Each wire adds its own entries to sostav. A wire that finds no
                            ' fitting row adds nothing, so sostav can stay empty and the item
                            ' remain unchanged.
                            For random = 0 To otvet_1.Length - 1
                                Dim name As String = otvet_1(random)
                                ' Only one leading space is removed. So "A; B" yields "B", but "A;
                                ' B" leaves " B", which then fails the exact name comparisons.
                                If name.StartsWith(" ") Then
                                    name = name.Remove(0, 1)
                                End If
                                ' Wires whose mark contains "TELREVAN-2" on items of quantity 4 or 5
                                ' get clamps chosen by cross-section. Every other case goes to the
                                ' name matching at nesechenie.
                                If (mas(i * 3 + 2) = "5" Or mas(i * 3 + 2) = "4") And name.Contains("TELREVAN-2") Then
                                    Try
                                        Dim index As Integer = 0
                                        ' nachalo marks where this wire's entries start. Cutting
                                        ' sostav back to it removes only what this wire added,
                                        ' including the "*" that went before its first entry.
                                        Dim nachalo As Integer = sostav.Length
                                        Dim sip_sech = ""
                                        Dim provod_sech = ""
                                        Try
                                            ' The wire is looked up in DataGridView5 by column 1
                                            ' and column 2 joined with a space. If no row matches,
                                            ' both values stay "", and any CDbl on them then
                                            ' throws, so control reaches the Catch that appends
                                            ' the item's own share.
                                            For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, ii).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, ii).Value.ToString = name Then
                                                    sip_sech = Первоначальная_База.DataGridView5.Item(11, ii).Value.ToString
                                                    provod_sech = Первоначальная_База.DataGridView5.Item(15, ii).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        'пробуем протестировать
                                        Dim regex = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                        ' index counts the matches for the current alternative.
                                        ' Exactly 2 (one for the column-11 value and one for the
                                        ' column-15 value) accepts it.
                                        index = 0

                                        For regexIndex = 0 To regex.Length - 1
                                            For tt As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                ' Only the first row with the alternative's name is
                                                ' examined, because of the Exit For at the end of
                                                ' this block.
                                                If Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value = regex(regexIndex) Then
                                                    ' razdel holds property names and znah holds their
                                                    ' values, paired by position: the value of razdel(k)
                                                    ' is znah(k).
                                                    Dim razdel = Первоначальная_База.DataGridView2.Item(8, tt).Value.ToString.Split("^")
                                                    Dim znah = Первоначальная_База.DataGridView2.Item(9, tt).Value.ToString.Split("^")
                                                    'ищем, имеется ли тут сечение
                                                    Dim sech As String = ""
                                                    Dim sech_mag As String = ""
                                                    Dim sech_otv As String = ""
                                                    ' The scan stops at the first core-section entry.
                                                    ' Main-line and branch entries are recorded only if
                                                    ' they come before it, so a row can yield sech
                                                    ' together with sech_mag and sech_otv.
                                                    For oo = 0 To razdel.Length - 1
                                                        If razdel(oo) = "Сечение жилы, мм2" Then
                                                            sech = znah(oo)
                                                            Exit For
                                                        Else
                                                            If razdel(oo) = "Сечение жил магистрали, мм2" Then
                                                                sech_mag = znah(oo)
                                                            End If
                                                            If razdel(oo) = "Сечение жил ответвления, мм2" Then
                                                                sech_otv = znah(oo)
                                                            End If
                                                        End If
                                                    Next
                                                    ' For quantity 4, a column-11 match adds the
                                                    ' alternative with 3 pieces and a column-15 match
                                                    ' adds it with 1 piece. For example, with sech
                                                    ' "16-25", sip_sech 16 and provod_sech 25, both
                                                    ' match, and sostav gets "Alt*3*шт.*Alt*1*шт.",
                                                    ' which the merge step later sums into "Alt*4*шт.".
                                                    If mas(i * 3 + 2) = "4" Then
                                                        If sech <> "" Then
                                                            ' A value with "-" is treated as an inclusive
                                                            ' numeric range "low-high" read with CDbl, which
                                                            ' follows the current culture's decimal separator.
                                                            ' If the split does not give exactly two parts,
                                                            ' neither check runs, index stays 0 and the
                                                            ' alternative is dropped.
                                                            If sech.Contains("-") = True Then
                                                                Dim diap = sech.Split("-")
                                                                If diap.Length = 2 Then
                                                                    ' The conditions use And rather than AndAlso, so
                                                                    ' every CDbl in them is evaluated. An empty or
                                                                    ' non-numeric value throws even when an earlier
                                                                    ' comparison is already false.
                                                                    If CDbl(sip_sech) >= CDbl(diap(0)) And CDbl(sip_sech) <= CDbl(diap(1)) Then
                                                                        'попадает в диапазон
                                                                        If sostav = "" Then
                                                                            sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                        Else
                                                                            sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                        End If

                                                                        index = index + 1
                                                                    End If
                                                                    If CDbl(provod_sech) >= CDbl(diap(0)) And CDbl(provod_sech) <= CDbl(diap(1)) Then

                                                                        If sostav = "" Then
                                                                            sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                        Else
                                                                            sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                        End If
                                                                        index = index + 1
                                                                    End If
                                                                End If
                                                            Else
                                                                ' Without a range, the column-11 value must equal
                                                                ' sech exactly as text. The column-15 value is
                                                                ' compared after turning '.' into ',', so "2.5" and
                                                                ' "2,5" count as equal only in that second test.
                                                                If sip_sech = sech Then
                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                    End If
                                                                    index = index + 1
                                                                End If
                                                                If provod_sech.Replace(".", ",") = sech.Replace(".", ",") Then
                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    index = index + 1
                                                                End If
                                                            End If
                                                            ' Two matches finish the search: raising regexIndex
                                                            ' to its last value ends the outer loop after the
                                                            ' Exit For below. Fewer than two removes this wire's
                                                            ' entries from sostav, and the next alternative is
                                                            ' tried.
                                                            If index = 2 Then
                                                                regexIndex = regex.Length - 1
                                                            Else
                                                                ' If this alternative gave fewer than two matches,
                                                                ' its entries are removed and the count restarts, so
                                                                ' a half match never survives into sostav.
                                                                sostav = sostav.Substring(0, nachalo)
                                                                index = 0
                                                            End If
                                                            'найдено значение
                                                        Else


                                                        End If
                                                        'проверка среди ответвления и магистрали
                                                        If sech_mag <> "" And sech_otv <> "" Then
                                                            Dim diap_magistral = sech_mag.Split("-")
                                                            Dim diap_otvetvl = sech_otv.Split("-")
                                                            ' Both values must split into exactly two parts. A
                                                            ' single value such as "25" skips the numeric test
                                                            ' and leaves index unchanged.
                                                            If diap_magistral.Length = 2 And diap_otvetvl.Length = 2 Then
                                                                If CDbl(sip_sech) >= CDbl(diap_magistral(0)) And CDbl(sip_sech) <= CDbl(diap_magistral(1)) And CDbl(sip_sech) >= CDbl(diap_otvetvl(0)) And CDbl(sip_sech) <= CDbl(diap_otvetvl(1)) Then
                                                                    'попадает в диапазон
                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "3" + "*" + "шт."
                                                                    End If

                                                                    index = index + 1
                                                                End If
                                                                If CDbl(provod_sech) >= CDbl(diap_magistral(0)) And CDbl(provod_sech) <= CDbl(diap_magistral(1)) And CDbl(provod_sech) >= CDbl(diap_otvetvl(0)) And CDbl(provod_sech) <= CDbl(diap_otvetvl(1)) Then

                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    index = index + 1
                                                                End If
                                                            End If
                                                            If index = 2 Then
                                                                regexIndex = regex.Length - 1
                                                            Else
                                                                ' Here too, fewer than two matches removes this
                                                                ' wire's entries and resets the count before the
                                                                ' next alternative.
                                                                sostav = sostav.Substring(0, nachalo)
                                                                index = 0
                                                            End If
                                                        End If
                                                    End If
                                                    ' For quantity 5 the split is 4 pieces and 1 piece.
                                                    ' sech is only compared as a whole value here, not
                                                    ' as a range, so a core section written as "16-25"
                                                    ' matches only the exact text.
                                                    If mas(i * 3 + 2) = "5" Then
                                                        If sech <> "" Then
                                                            If sip_sech = sech Then
                                                                If sostav = "" Then
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "4" + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "4" + "*" + "шт."
                                                                End If

                                                                index = index + 1
                                                            End If
                                                            If provod_sech.Replace(".", ",") = sech.Replace(".", ",") Then

                                                                If sostav = "" Then
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                End If

                                                                index = index + 1
                                                            End If
                                                            If index = 2 Then
                                                                regexIndex = regex.Length - 1
                                                            Else
                                                                sostav = sostav.Substring(0, nachalo)
                                                                index = 0
                                                            End If
                                                        End If
                                                        ' This applies the same two-range rule as quantity
                                                        ' 4, with 4 pieces for the column-11 value and 1
                                                        ' piece for the column-15 value.
                                                        If sech_mag <> "" And sech_otv <> "" Then
                                                            Dim diap_magistral = sech_mag.Split("-")
                                                            Dim diap_otvetvl = sech_otv.Split("-")
                                                            If diap_magistral.Length = 2 And diap_otvetvl.Length = 2 Then
                                                                If CDbl(sip_sech) >= CDbl(diap_magistral(0)) And CDbl(sip_sech) <= CDbl(diap_magistral(1)) And CDbl(sip_sech) >= CDbl(diap_otvetvl(0)) And CDbl(sip_sech) <= CDbl(diap_otvetvl(1)) Then
                                                                    'попадает в диапазон
                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "4" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "4" + "*" + "шт."
                                                                    End If

                                                                    index = index + 1
                                                                End If
                                                                If CDbl(provod_sech) >= CDbl(diap_magistral(0)) And CDbl(provod_sech) <= CDbl(diap_magistral(1)) And CDbl(provod_sech) >= CDbl(diap_otvetvl(0)) And CDbl(provod_sech) <= CDbl(diap_otvetvl(1)) Then
                                                                    If sostav = "" Then
                                                                        sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    index = index + 1
                                                                End If
                                                            End If
                                                            If index = 2 Then
                                                                regexIndex = regex.Length - 1
                                                            Else
                                                                ' This removes a partial match for quantity 5 and
                                                                ' resets the count, as in the quantity 4 case.
                                                                sostav = sostav.Substring(0, nachalo)
                                                                index = 0
                                                            End If
                                                        Else

                                                        End If
                                                    End If
                                                    Try
                                                        ' If the first row found for an alternative has no
                                                        ' section property at all, the wire goes to the
                                                        ' name-matching path below instead, and the
                                                        ' remaining alternatives are not tried.
                                                        If sech = "" And sech_mag = "" And sech_otv = "" Then
                                                            GoTo nesechenie
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ' The tt loop ends after the first row that matched
                                                    ' the alternative, whether or not it gave two
                                                    ' matches.
                                                    Exit For
                                                End If
                                            Next
                                        Next

                                        'вставили проводники

                                    Catch exp As Exception
                                        ' Any exception in the section matching falls back to the
                                        ' item's own name with an equal share. For example,
                                        ' quantity "4" over 2 wires gives "2", and over 3 wires
                                        ' gives "1.33333333333333" (with the culture's decimal
                                        ' separator).
                                        If sostav = "" Then
                                            sostav = sostav + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        Else
                                            sostav = sostav + "*" + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        End If
                                    End Try
                                Else
nesechenie:
                                    ' Column 16 of row rr is tested with Contains, so a mark that
                                    ' is part of a longer listed mark also counts as present. If
                                    ' the row does not list the wire, an alternative that does
                                    ' list it is searched for.
                                    If Первоначальная_База.DataGridView2.Item(16, rr).Value.ToString.Contains(name) = False Then
                                        'этих проводов нет в строке
                                        If Первоначальная_База.DataGridView2.Item(14, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(14, rr).Value <> Nothing Then
                                            Dim folk = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                            Try
                                                ' The alternatives are tried in column-14 order.
                                                ' Setting c to its last value after a hit ends the
                                                ' loop, so only the first alternative that lists the
                                                ' wire receives this wire's share.
                                                For c As Integer = 0 To folk.Length - 1
                                                    For uy As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value = folk(c) Then
                                                            'проверка на то, что текущая марка содержится в строке
                                                            If Первоначальная_База.DataGridView2.Item(16, uy).Value.ToString.Contains(name) = True Then
                                                                'проверяем

                                                                If sostav = "" Then
                                                                    ' Each wire gets mas quantity divided by the wire
                                                                    ' count, so shares of the same part from several
                                                                    ' wires add back up in the merge step.
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                                End If
                                                                c = folk.Length - 1
                                                            End If

                                                            ' Only the first row with each alternative's name is
                                                            ' checked. If no alternative lists the wire, the
                                                            ' wire adds nothing to sostav.
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else

                                        If sostav = "" Then
                                            ' The row already lists this wire, so the item itself
                                            ' is kept in the composition with this wire's share of
                                            ' the quantity.
                                            sostav = sostav + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        Else
                                            sostav = sostav + "*" + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        End If
                                    End If

                                End If
                            Next

                        End If

                        'строка состава
                        If Первоначальная_База.DataGridView2.Item(17, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(17, rr).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(16, rr).Value <> "0" And otvet <> "" Then

                            ' Unlike branch 1, this branch always takes the wire list and the
                            ' divisor from prov, and it takes the marks paired with them from
                            ' otvet.
                            Dim otvet_1 = prov.Split(";")
                            ' prov and otvet are paired by position here. When otvet has fewer
                            ' entries than prov, the unpaired ones carry no otvet condition.
                            Dim otvet_2 = otvet.Split(";")
                            For random = 0 To otvet_1.Length - 1
                                Dim name As String = otvet_1(random)
                                Dim otvet_3 = If(random < otvet_2.Length, otvet_2(random), "")
                                If name.StartsWith(" ") Then
                                    name = name.Remove(0, 1)
                                End If
                                ' The paired mark loses only one leading space, as the wire name
                                ' does.
                                If otvet_3.StartsWith(" ") Then
                                    otvet_3 = otvet_3.Remove(0, 1)
                                End If
                                ' The pair qualifies if either of its marks contains "TELREVAN-2".
                                If (mas(i * 3 + 2) = "5" Or mas(i * 3 + 2) = "4") And (name.Contains("TELREVAN-2") Or otvet_3.Contains("TELREVAN-2")) Then
                                    Try
                                        Dim index As Integer = 0
                                        ' For the wire itself, the column-11 value is the lower
                                        ' value and the column-15 value the upper one. When the
                                        ' name contains the two-letter substring tested below, the
                                        ' upper value is the column-11 value too. The paired mark
                                        ' gives provod_sech from column 11 and nulevay from column
                                        ' 15.
                                        Dim sip_sech_down = ""
                                        Dim sip_sech_up = ""
                                        Dim provod_sech = ""
                                        Dim nulevay = ""
                                        Try
                                            For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, ii).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, ii).Value.ToString = name Then
                                                    sip_sech_down = Первоначальная_База.DataGridView5.Item(11, ii).Value.ToString
                                                    If name.Contains("АС") = True Then
                                                        sip_sech_up = sip_sech_down
                                                    Else
                                                        sip_sech_up = Первоначальная_База.DataGridView5.Item(15, ii).Value.ToString
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            For ii As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                ' An empty paired mark never matches, because the
                                                ' joined name always contains a space. provod_sech
                                                ' and nulevay then stay "", and if the two-range
                                                ' test runs, its CDbl throws and the Catch appends
                                                ' the item's share.
                                                If Первоначальная_База.DataGridView5.Item(1, ii).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, ii).Value.ToString = otvet_3 Then
                                                    provod_sech = Первоначальная_База.DataGridView5.Item(11, ii).Value.ToString
                                                    nulevay = Первоначальная_База.DataGridView5.Item(15, ii).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        ' The candidates are the column-14 alternatives of row rr,
                                        ' each examined through its first matching row only.
                                        Dim regex = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                        index = 0


                                        For regexIndex = 0 To regex.Length - 1
                                            For tt As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                If Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value = regex(regexIndex) Then
                                                    Dim razdel = Первоначальная_База.DataGridView2.Item(8, tt).Value.ToString.Split("^")
                                                    Dim znah = Первоначальная_База.DataGridView2.Item(9, tt).Value.ToString.Split("^")
                                                    'ищем, имеется ли тут сечение
                                                    Dim sech As String = ""
                                                    Dim sech_mag As String = ""
                                                    Dim sech_otv As String = ""
                                                    For oo = 0 To razdel.Length - 1
                                                        If razdel(oo) = "Сечение жилы, мм2" Then
                                                            sech = znah(oo)
                                                            Exit For

                                                        End If
                                                        If razdel(oo) = "Сечение жил магистрали, мм2" Then
                                                            sech_mag = znah(oo)
                                                        End If
                                                        If razdel(oo) = "Сечение жил ответвления, мм2" Then
                                                            sech_otv = znah(oo)
                                                        End If
                                                    Next
                                                    If sech <> "" Then

                                                        ' Here the split is 3 and 1 for quantity 4 and
                                                        ' 4 and 1 for quantity 5. index is not reset
                                                        ' between alternatives here, so a single match
                                                        ' carries over to the next one.
                                                        If sip_sech_down = sech Then
                                                            'попадает в диапазон
                                                            If sostav = "" Then
                                                                ' The larger entry holds the quantity minus one, 3
                                                                ' for "4" and 4 for "5". CType throws on a quantity
                                                                ' that is not a whole number, which sends the wire
                                                                ' to the Catch.
                                                                sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) - 1) + "*" + "шт."
                                                            Else
                                                                sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) - 1) + "*" + "шт."
                                                            End If

                                                            index = index + 1
                                                        End If
                                                        ' The upper value is compared after turning '.' into
                                                        ' ',', while the lower value above must equal sech
                                                        ' exactly as text.
                                                        If sip_sech_up.Replace(".", ",") = sech.Replace(".", ",") Then

                                                            If sostav = "" Then
                                                                sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                            Else
                                                                sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                            End If

                                                            index = index + 1
                                                        End If
                                                        ' Two matches end the alternative loop after the
                                                        ' Exit For below. Fewer leave their entries in
                                                        ' sostav and the search goes on.
                                                        If index = 2 Then
                                                            regexIndex = regex.Length - 1
                                                        End If
                                                    Else

                                                    End If
                                                    If sech_mag <> "" And sech_otv <> "" Then
                                                        Dim diap_magistral = sech_mag.Split("-")
                                                        Dim diap_otvetvl = sech_otv.Split("-")
                                                        If diap_magistral.Length = 2 And diap_otvetvl.Length = 2 Then
                                                            ' The 3-piece (or 4-piece) entry needs index = 0 and
                                                            ' the 1-piece entry needs index = 1, so the 1-piece
                                                            ' entry is added only after the larger one. For example, a
                                                            ' main-line range "50-95" and a branch range "16-35"
                                                            ' accept a column-11 value of 70 paired with 25.
                                                            If CDbl(sip_sech_down) >= CDbl(diap_magistral(0)) And CDbl(sip_sech_down) <= CDbl(diap_magistral(1)) And CDbl(provod_sech) >= CDbl(diap_otvetvl(0)) And CDbl(provod_sech) <= CDbl(diap_otvetvl(1)) And index = 0 Then
                                                                'попадает в диапазон
                                                                If sostav = "" Then
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) - 1) + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) - 1) + "*" + "шт."
                                                                End If

                                                                index = index + 1
                                                            End If
                                                            ' The 1-piece test pairs the upper value with the
                                                            ' main-line range and nulevay with the branch range.
                                                            ' It runs only once index is 1, which can also come
                                                            ' from a single core-section match of this or an
                                                            ' earlier alternative.
                                                            If CDbl(sip_sech_up) >= CDbl(diap_magistral(0)) And CDbl(sip_sech_up) <= CDbl(diap_magistral(1)) And CDbl(nulevay) >= CDbl(diap_otvetvl(0)) And CDbl(nulevay) <= CDbl(diap_otvetvl(1)) And index = 1 Then
                                                                'попадает в диапазон
                                                                If sostav = "" Then
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, tt).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, tt).Value + "*" + "1" + "*" + "шт."
                                                                End If
                                                                index = index + 1
                                                            End If


                                                        End If
                                                        ' Reaching two matches stops the alternative search.
                                                        ' No fallback entry is added when the search ends
                                                        ' without two matches.
                                                        If index = 2 Then
                                                            regexIndex = regex.Length - 1
                                                        Else

                                                        End If


                                                    End If


                                                    'пробуем протестировать
                                                    Exit For
                                                End If
                                            Next
                                        Next


                                    Catch exp As Exception
                                        If sostav = "" Then
                                            ' Any exception in this pairing falls back to the
                                            ' item's own name, with its quantity divided by the
                                            ' number of prov entries.
                                            sostav = sostav + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        Else
                                            sostav = sostav + "*" + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        End If
                                    End Try
                                Else
                                    ' The item is kept only if column 16 lists the wire and column
                                    ' 17 lists its paired mark. Because Contains("") is true, a
                                    ' wire with no paired mark is judged by column 16 alone.
                                    If Not Первоначальная_База.DataGridView2.Item(16, rr).Value.ToString.Contains(name) Or Not Первоначальная_База.DataGridView2.Item(17, rr).Value.ToString.Contains(otvet_3) Then
                                        If Первоначальная_База.DataGridView2.Item(14, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(14, rr).Value <> Nothing Then
                                            Dim folk = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                            Try
                                                For c As Integer = 0 To folk.Length - 1
                                                    For uy As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value = folk(c) Then
                                                            'проверка на то, что текущая марка содержится в строке
                                                            If Первоначальная_База.DataGridView2.Item(16, uy).Value.ToString.Contains(name) And Первоначальная_База.DataGridView2.Item(17, uy).Value.ToString.Contains(otvet_3) Then
                                                                'проверяем

                                                                If sostav = "" Then
                                                                    sostav = sostav + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                                Else
                                                                    sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                                End If
                                                                c = folk.Length - 1
                                                            End If

                                                            ' Only the first row per alternative name is
                                                            ' checked, so a duplicate row for the same
                                                            ' alternative is ignored.
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else

                                        If sostav = "" Then
                                            ' The row lists both marks, so the item keeps its own
                                            ' name with this wire's share.
                                            sostav = sostav + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        Else
                                            sostav = sostav + "*" + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        'строка заказчика
                        'делаем проверку на то, что строка заказчика не пустая
                        If Первоначальная_База.DataGridView2.Item(17, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(17, rr).Value <> "0" And otvet = "" And (Первоначальная_База.DataGridView2.Item(16, rr).Value = "" Or Первоначальная_База.DataGridView2.Item(16, rr).Value = "0") Then

                            ' Branch 3 runs when only column 17 is filled and no otvet list is
                            ' given. Each prov mark is then checked against column 17 alone.
                            Dim otvet_1 = prov.Split(";")

                            For random = 0 To otvet_1.Length - 1
                                Dim name As String = otvet_1(random)
                                If name.StartsWith(" ") Then
                                    name = name.Remove(0, 1)
                                End If
                                ' The same Contains test is used, so a mark that is part of a
                                ' longer mark in column 17 counts as listed.
                                If Not (Первоначальная_База.DataGridView2.Item(17, rr).Value.ToString.Contains(name)) Then
                                    If Первоначальная_База.DataGridView2.Item(14, rr).Value <> "" And Первоначальная_База.DataGridView2.Item(14, rr).Value <> Nothing Then
                                        Dim folk = Первоначальная_База.DataGridView2.Item(14, rr).Value.ToString.Split("^")
                                        Try
                                            ' The first alternative whose column 17 lists the mark
                                            ' receives the share. If there is none, this mark adds
                                            ' nothing.
                                            For c As Integer = 0 To folk.Length - 1
                                                For uy As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value = folk(c) Then
                                                        'проверка на то, что текущая марка содержится в строке
                                                        If Первоначальная_База.DataGridView2.Item(17, uy).Value.ToString.Contains(name) = True Then
                                                            'проверяем

                                                            If sostav = "" Then
                                                                sostav = sostav + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                            Else
                                                                sostav = sostav + "*" + Первоначальная_База.DataGridView2.Item(1, uy).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, uy).Value + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                                            End If
                                                            c = folk.Length - 1
                                                        End If

                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Else

                                    If sostav = "" Then
                                        ' Column 17 already lists the mark, so the item stays with
                                        ' an equal share of its quantity.
                                        sostav = sostav + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                    Else
                                        sostav = sostav + "*" + mas(i * 3 + 1) + "*" + CStr(CType(mas(i * 3 + 2), Integer) / CType(otvet_1.Length, Integer)) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If

                        'хочется сложить все способы
                        If sostav <> "" Then


                            ' The merge runs inside its own Try. If it throws, for example on a
                            ' quantity that is not numeric, sostav is still the unmerged string,
                            ' because it is cleared only after both loops finish, and that string
                            ' is used as is.
                            Try
                                ' Duplicate names are summed into their first occurrence, and the
                                ' later triple is marked "-0". For example,
                                ' "A*3*шт.*B*1*шт.*A*1*шт." becomes "A*4*шт.*B*1*шт.". Quantities
                                ' with unit "шт." are added as Double rounded to ten decimals, so
                                ' fractional shares add up to the whole; others are added as Double
                                ' with two decimals.
                                Dim list = sostav.Split("*")


                                ' The loop counters are Doubles because the bound uses "/". Since
                                ' sostav is built only from whole triples, list.Length/3 is exact.
                                ' For example, "B*1*шт.*A*2*шт.*B*1*шт.*B*1*шт." has 12 parts and
                                ' 4 triples, and B ends up as 3.
                                For qqq As Double = 0 To (list.Length / 3 - 1)
                                    For qqq1 As Double = 0 To (list.Length / 3 - 1)
                                        If qqq = qqq1 Then

                                        Else
                                            ' A triple already folded in has "-0" as its name. It
                                            ' can no longer match a live name, either as the
                                            ' target or as the source, so each duplicate is added
                                            ' exactly once.
                                            If list(qqq * 3) = list(qqq1 * 3) And list(qqq1 * 3) <> "-0" Then
                                                If list(qqq * 3 + 2) = "шт." Then
                                                    ' Rounding to ten decimals absorbs the error of the
                                                    ' shares. Three shares of "1.33333333333333" sum to
                                                    ' 3.99999999999999, which rounds to 4, and the
                                                    ' result is stored back into the string slot.
                                                    list(qqq * 3 + 1) = Round(CType(list(qqq * 3 + 1), Double) + CType(list(qqq1 * 3 + 1), Double), 10)
                                                Else
                                                    list(qqq * 3 + 1) = Format((CType(list(qqq * 3 + 1), Double) + CType(list(qqq1 * 3 + 1), Double)), "0.00")
                                                End If

                                                ' All three slots are marked so that the rebuild
                                                ' below drops the whole triple.
                                                list(qqq1 * 3) = "-0"
                                                list(qqq1 * 3 + 1) = "-0"
                                                list(qqq1 * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next

                                Next
                                ' The rebuild appends every live part followed by "*", keeping the
                                ' first-occurrence order of the names.
                                sostav = ""
                                For tt As Integer = 0 To list.Length - 1
                                    If list(tt) = "-0" Then

                                    Else
                                        sostav = sostav + list(tt) + "*"

                                    End If

                                Next
                                ' The trailing "*" added after the last part is cut here, so the
                                ' composition ends on its unit.
                                If sostav.EndsWith("*") = True Then
                                    sostav = sostav.Remove(sostav.Length - 1, 1)
                                End If

                            Catch ex As Exception

                            End Try


                            ' The whole composition replaces the name slot. The "&" markers make
                            ' the final join drop the original quantity and unit, so the
                            ' composition's own triples take their place in the specification.
                            mas(i * 3 + 1) = sostav
                            mas(i * 3 + 2) = "&"
                            mas(i * 3 + 3) = "&"


                        End If
                        ' Only the first matching row expands the item. The i loop then moves on
                        ' to the next item.
                        Exit For
                    End If
                Next

            Next
            'make
            specif = ""

            ' The output is rebuilt from mas, skipping every "&" slot, so an expanded item
            ' contributes only its composition.
            For i = 0 To mas.Length - 1
                If mas(i) <> "&" Then
                    ' The last element gets no separator. When that element is an "&" slot, the
                    ' "*" left after the previous element is removed below.
                    If i = mas.Length - 1 Then
                        specif = specif + mas(i)
                    Else
                        specif = specif + mas(i) + "*"
                    End If
                End If

            Next
            ' This removes the separator left behind when the final slots were skipped as "&".
            If specif.ToString.EndsWith("*") = True Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
            ' The tail split off at the start is appended only when it was not empty, so an input
            ' without '#' comes back without one.
            If specificacia <> "" Then
                specif = specif + "#" + specificacia
            End If
        Catch ex As Exception
            specif = specif0
            MsgBox("Спецификация не обновлена: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
