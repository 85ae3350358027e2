' Rewrites a "*"-separated specification string in place, replacing item triplets with entries
' drawn from Первоначальная_База.DataGridView2. The first three fields pass through unchanged.
' From index 3 on, the string is read as name, quantity and unit triplets, and each name is looked
' up in DataGridView2 by column 1 plus a space plus column DISTANCE. A matched row may first swap
' the name for an analog from its "^"-separated column 14 list that carries the mark in marcaOPOR.
' Columns 16 and 17 are then tested against the ";"-separated lists otvet and prov to build a list
' of analogs with split quantities, and DataGridView5 supplies sizes for one four-piece case.
' Replacement lists are merged by name, spliced into the triplet's place, and the emptied slots
' are dropped when specif is rebuilt.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' specif is ByRef and is overwritten with the rebuilt string at the end. otvet is read when
    ''' the matched row's column 16 is set, and prov only when column 17 is set too. The outer Catch
    ''' swallows any exception before the rebuild, and because every edit goes to the local words
    ''' array, specif then keeps its original value.
    ''' </summary>
    Public Sub SPECmag(ByRef specif As Object, ByVal prov As String, ByVal otvet As String)
        Try
            ' Fields 0 to 2 form a header that is copied back unchanged; triplets start at index
            ' 3.
            Dim words As String() = specif.ToString.Split("*")
            ' This is the index of the last triplet. With 9 fields, (9 - 3) / 3 - 1 = 1, so i runs
            ' over 0 and 1, the triplets at 3 and 6. A trailing partial triplet gives a fraction
            ' that the For bound cuts off: 10 fields give 1.33, which still runs only i = 0 and 1.
            Dim count As Double = (words.Length - 3) / 3 - 1
            ' For triplet i, the name is at 3i+3, the quantity at 3i+4 and the unit at 3i+5.
            For i = 0 To count
                Dim query As String = words(i * 3 + 3)
                ' Only the first row whose column 1, a space and column DISTANCE equal the name
                ' exactly is used, because of the Exit For at the end of the block. If no row
                ' matches, the triplet is left as it is.
                For iii = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    If Первоначальная_База.DataGridView2.Item(1, iii).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, iii).Value = query Then
                        ' Mark substitution runs only when marcaOPOR is set and the row's column
                        ' 22 list is non-empty but lacks that mark as a whole element. An analog
                        ' from column 14 whose own column 22 has the mark then replaces the name.
                        If marcaOPOR <> "" Then
                            Try
                                If Первоначальная_База.DataGridView2.Item(22, iii).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, iii).Value <> "" Then
                                        Dim find_marc As Integer = 0
                                        ' Column 22 is compared element by element, so a mark that
                                        ' is only a substring of an element does not count as
                                        ' present.
                                        Dim marc_mass As String() = Первоначальная_База.DataGridView2.Item(22, iii).Value.ToString.Split("^")
                                        For jjj = 0 To marc_mass.Length - 1
                                            If marc_mass(jjj) = marcaOPOR Then
                                                find_marc = 1
                                                Exit For
                                            End If
                                        Next
                                        If find_marc = 0 Then
                                            If Первоначальная_База.DataGridView2.Item(14, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(14, iii).Value <> Nothing Then
                                                ' Analog names are in the same name-plus-DISTANCE
                                                ' form used for the lookup. They are tried in list
                                                ' order, and the first one carrying the mark wins.
                                                Dim m_nomer As String() = Первоначальная_База.DataGridView2.Item(14, iii).Value.ToString.Split("^")
                                                Try
                                                    For iv = 0 To m_nomer.Length - 1
                                                        For jjj = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value = m_nomer(iv) Then
                                                                If Первоначальная_База.DataGridView2.Item(22, jjj).Value IsNot DBNull.Value Then
                                                                    ' Contains is only a first filter; the exact element
                                                                    ' test below keeps "AB" in a list from satisfying
                                                                    ' the mark "A".
                                                                    If Первоначальная_База.DataGridView2.Item(22, jjj).Value.ToString.Contains(marcaOPOR) Then
                                                                        Dim marc_m As String() = Первоначальная_База.DataGridView2.Item(22, jjj).Value.ToString.Split("^")
                                                                        For k = 0 To marc_m.Length - 1
                                                                            If marcaOPOR = marc_m(k) Then
                                                                                ' Only the name in words changes. Row iii stays the
                                                                                ' matched row, so the column 14, 16 and 17 checks
                                                                                ' after end1 still read the original item's row.
                                                                                words(i * 3 + 3) = m_nomer(iv)
                                                                                GoTo end1
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If
                                                                ' The search stops at the first grid row with the
                                                                ' analog's name, whether or not it carries the mark,
                                                                ' and moves on to the next analog.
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

                        End If

' Reached both after a substitution and by falling through when none applies.
end1:
                        ' proverka collects the replacement as name*quantity*шт. triplets joined
                        ' by "*". If it stays empty, the triplet in words is not touched.
                        Dim proverka As String = String.Empty

                        ' This branch handles rows with column 16 set and column 17 empty or "0".
                        ' The next branch needs both columns set, so at most one of them runs per
                        ' row, and neither runs when column 16 is empty or "0".
                        If Первоначальная_База.DataGridView2.Item(16, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(16, iii).Value <> "0" And (Первоначальная_База.DataGridView2.Item(17, iii).Value = "" Or Первоначальная_База.DataGridView2.Item(17, iii).Value = "0") Then
                            ' Each ";" entry of otvet gets an equal share of the quantity:
                            ' quantity 6 with otvet "X; Y" gives 6 / 2 = 3 each. A single leading
                            ' space after each ";" is dropped before matching.
                            Dim prov_mass As String() = otvet.Split(";")
                            For jj = 0 To prov_mass.Length - 1
                                Dim prov_i As String = prov_mass(jj)
                                If prov_i.StartsWith(" ") Then
                                    prov_i = prov_i.Remove(0, 1)
                                End If
                                ' If the row's own column 16 contains the entry, the current name
                                ' is kept with its share. Otherwise the first analog in column 14
                                ' whose column 16 contains it is added instead.
                                If Not Первоначальная_База.DataGridView2.Item(16, iii).Value.ToString.Contains(prov_i) Then
                                    If Первоначальная_База.DataGridView2.Item(14, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(14, iii).Value <> Nothing Then
                                        Dim m_nomer As String() = Первоначальная_База.DataGridView2.Item(14, iii).Value.ToString.Split("^")
                                        Try
                                            For iv = 0 To m_nomer.Length - 1
                                                For jjj = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value = m_nomer(iv) Then
                                                        If Первоначальная_База.DataGridView2.Item(16, jjj).Value.ToString.Contains(prov_i) Then
                                                            If proverka = "" Then
                                                                ' The share is a Double: quantity 5 over two entries
                                                                ' gives 2.5, written by CStr in the current
                                                                ' culture's format. Quantity text that CInt cannot
                                                                ' convert throws, and the Catch below then adds
                                                                ' nothing for this entry.
                                                                proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                                            Else
                                                                proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."

                                                            End If
                                                            ' Setting iv to its last value ends the analog loop
                                                            ' after the inner Exit For, so at most one analog is
                                                            ' added per entry.
                                                            iv = m_nomer.Length - 1
                                                        End If
                                                        ' Only the first grid row with the analog's name is
                                                        ' examined. If its column 16 lacks the entry, the
                                                        ' next analog is tried.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Else
                                    ' The row itself satisfies the entry, so the name from words,
                                    ' possibly substituted, is kept with its share.
                                    If proverka = "" Then
                                        proverka = proverka + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                    Else
                                        proverka = proverka + "*" + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If
                        ' This branch handles rows with both column 16 and column 17 set. Entries
                        ' of prov and otvet are paired by position, and each pair is looked for in
                        ' columns 16 and 17 respectively.
                        If Первоначальная_База.DataGridView2.Item(17, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(17, iii).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(16, iii).Value <> "0" Then
                            ' Shares here are divided by the number of prov entries, so quantity 4
                            ' with prov "A; B" gives 2 per entry.
                            Dim prov_mass As String() = prov.Split(";")
                            Dim otv_mass As String() = otvet.Split(";")
                            For jj = 0 To prov_mass.Length - 1
                                Dim prov_i As String = prov_mass(jj)
                                ' When otvet has fewer ";" entries than prov, the unpaired ones
                                ' carry no otvet condition. Both entries lose a leading space.
                                Dim otv As String = If(jj < otv_mass.Length, otv_mass(jj), "")
                                If prov_i.StartsWith(" ") Then
                                    prov_i = prov_i.Remove(0, 1)
                                End If
                                If otv.StartsWith(" ") Then otv = otv.Remove(0, 1)
                                ' Four pieces of a TELREVAN-2 item are re-split among the analogs in
                                ' column 14: 3 go to the one matching the first cross-section and
                                ' 1 to the one matching the second.
                                If words(i * 3 + 4) = "4" And prov_i.Contains("TELREVAN-2") Then
                                    Try
                                        ' count_kab counts lines placed by the single-section
                                        ' test, while count_mg and count_otv flag whether the
                                        ' three-piece and one-piece lines were placed by the range
                                        ' test. len1 and len2 come from the prov entry, len31 and
                                        ' len32 from the otvet entry.
                                        Dim count_kab As Integer = 0
                                        Dim count_mg As Integer = 0
                                        Dim count_otv As Integer = 0
                                        Dim len1 As String = ""
                                        Dim len2 As String = ""
                                        Dim len31 As String = ""
                                        Dim len32 As String = ""
                                        Try
                                            ' DataGridView5 rows are keyed by column 1, a space
                                            ' and column 2, and columns 11 and 15 of the first
                                            ' match give the two sizes. If no row matches or the
                                            ' lookup fails, the sizes stay empty.
                                            For iik = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, iik).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, iik).Value.ToString = prov_i Then
                                                    len1 = Первоначальная_База.DataGridView5.Item(11, iik).Value.ToString
                                                    len2 = Первоначальная_База.DataGridView5.Item(15, iik).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            For iik = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                ' The same lookup for the paired otvet entry gives
                                                ' len31 and len32, which the range test uses for
                                                ' branch sizes.
                                                If Первоначальная_База.DataGridView5.Item(1, iik).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, iik).Value.ToString = otv Then
                                                    len31 = Первоначальная_База.DataGridView5.Item(11, iik).Value.ToString
                                                    len32 = Первоначальная_База.DataGridView5.Item(15, iik).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Dim m_nomer As String() = Первоначальная_База.DataGridView2.Item(14, iii).Value.ToString.Split("^")
                                        count_kab = 0
                                        For iv = 0 To m_nomer.Length - 1
                                            For jjj = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                If Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value = m_nomer(iv) Then
                                                    ' Columns 8 and 9 are parallel "^" lists of property
                                                    ' labels and values; a label's value sits at the
                                                    ' same index.
                                                    Dim razmer As String() = Первоначальная_База.DataGridView2.Item(8, jjj).Value.ToString.Split("^")
                                                    Dim znach As String() = Первоначальная_База.DataGridView2.Item(9, jjj).Value.ToString.Split("^")
                                                    Dim size1t As String = ""
                                                    Dim size2tm As String = ""
                                                    Dim size2tot As String = ""
                                                    ' The loop exits as soon as the "Сечение жилы, мм2"
                                                    ' label is seen, so only labels before it can set
                                                    ' the two range sizes.
                                                    For xx = 0 To razmer.Length - 1

                                                        If razmer(xx) = "Сечение жилы, мм2" Then
                                                            size1t = znach(xx)
                                                            Exit For
                                                        End If
                                                        If razmer(xx) = "Сечение жил магистрали, мм2" Then
                                                            size2tm = znach(xx)
                                                        End If
                                                        If razmer(xx) = "Сечение жил ответвления, мм2" Then
                                                            size2tot = znach(xx)
                                                        End If

                                                    Next
                                                    ' A single-section analog takes the three-piece line
                                                    ' when its section equals len1 and the one-piece
                                                    ' line when it equals len2. One analog matching both
                                                    ' sizes gets both lines.
                                                    If size1t <> "" Then
                                                        ' len1 is compared as raw text, while len2 below is
                                                        ' compared after turning "." into ",", so "2.5"
                                                        ' matches "2,5" only for the second size.
                                                        If len1 = size1t Then
                                                            If proverka = "" Then
                                                                proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "3" + "*" + "шт."
                                                            Else
                                                                proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "3" + "*" + "шт."
                                                            End If
                                                            count_kab = count_kab + 1
                                                        End If

                                                        If len2.Replace(".", ",") = size1t.Replace(".", ",") Then
                                                            If proverka = "" Then
                                                                proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "1" + "*" + "шт."
                                                            Else
                                                                proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "1" + "*" + "шт."
                                                            End If
                                                            count_kab = count_kab + 1
                                                        End If
                                                        ' Reaching exactly two placed lines ends the analog
                                                        ' scan.
                                                        If count_kab = 2 Then
                                                            iv = m_nomer.Length - 1
                                                        End If
                                                    End If
                                                    ' A two-section analog holds ranges such as "16-50"
                                                    ' under the main-line and branch labels. Both must
                                                    ' split into exactly two bounds, or the analog is
                                                    ' skipped.
                                                    If size2tm <> "" And size2tot <> "" Then
                                                        Dim size2tm_mass As String() = size2tm.Split("-")
                                                        Dim size2tot_mass As String() = size2tot.Split("-")
                                                        If size2tm_mass.Length = 2 And size2tot_mass.Length = 2 Then

                                                            ' The three-piece line goes to the first analog
                                                            ' whose main-line range holds len1 and whose branch
                                                            ' range holds len31: len1 "25" and len31 "6" fit
                                                            ' "16-50" and "4-10". And evaluates every operand,
                                                            ' so all conversions run even once count_mg is 1.
                                                            ' CDbl uses the current culture and throws on empty
                                                            ' or non-numeric text, which sends control to the
                                                            ' Catch fallback.
                                                            If CDbl(len1) >= CDbl(size2tm_mass(0)) And CDbl(len1) <= CDbl(size2tm_mass(1)) And CDbl(len31) >= CDbl(size2tot_mass(0)) And CDbl(len31) <= CDbl(size2tot_mass(1)) And count_mg = 0 Then
                                                                If proverka = "" Then
                                                                    proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "3" + "*" + "шт."
                                                                Else
                                                                    proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "3" + "*" + "шт."
                                                                End If
                                                                count_mg = 1
                                                            End If
                                                            ' The same test places the one-piece line using len2
                                                            ' and len32, and one analog can pass both tests.
                                                            If CDbl(len2) >= CDbl(size2tm_mass(0)) And CDbl(len2) <= CDbl(size2tm_mass(1)) And CDbl(len32) >= CDbl(size2tot_mass(0)) And CDbl(len32) <= CDbl(size2tot_mass(1)) And count_otv = 0 Then
                                                                If proverka = "" Then
                                                                    proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + "1" + "*" + "шт."
                                                                End If
                                                                count_otv = 1
                                                            End If
                                                        End If
                                                        ' The scan stops once both lines are placed. If the
                                                        ' analogs run out first, whatever was found is kept
                                                        ' and the missing line is not added.
                                                        If count_mg = 1 And count_otv = 1 Then
                                                            iv = m_nomer.Length - 1
                                                        Else

                                                        End If
                                                    End If
                                                    ' Only the first grid row with the analog's name is
                                                    ' read.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                        ' Any exception in this case, such as a failed CDbl,
                                        ' appends the current name with an equal share of 4, after
                                        ' any lines already added.
                                        If proverka = "" Then
                                            proverka = proverka + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                        Else
                                            proverka = proverka + "*" + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                        End If
                                    End Try

                                Else
                                    ' The current name is kept when column 16 contains the prov
                                    ' entry and column 17 contains the otvet entry. Since any text
                                    ' contains "", an unpaired prov entry is checked against
                                    ' column 16 alone.
                                    If Not Первоначальная_База.DataGridView2.Item(16, iii).Value.ToString.Contains(prov_i) Or Not Первоначальная_База.DataGridView2.Item(17, iii).Value.ToString.Contains(otv) Then

                                        If Первоначальная_База.DataGridView2.Item(14, iii).Value <> "" And Первоначальная_База.DataGridView2.Item(14, iii).Value <> Nothing Then
                                            Dim m_nomer As String() = Первоначальная_База.DataGridView2.Item(14, iii).Value.ToString.Split("^")
                                            Try
                                                For iv = 0 To m_nomer.Length - 1
                                                    For jjj = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value = m_nomer(iv) Then
                                                            ' The first analog whose row contains both parts of
                                                            ' the pair is added with its share.
                                                            If Первоначальная_База.DataGridView2.Item(16, jjj).Value.ToString.Contains(prov_i) And Первоначальная_База.DataGridView2.Item(17, jjj).Value.ToString.Contains(otv) Then

                                                                If proverka = "" Then
                                                                    proverka = proverka + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                                                Else
                                                                    proverka = proverka + "*" + Первоначальная_База.DataGridView2.Item(1, jjj).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, jjj).Value + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."


                                                                End If
                                                                ' Ends the analog scan after this match, as in the
                                                                ' branch above.
                                                                iv = m_nomer.Length - 1

                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If

                                    Else
                                        ' The row itself carries the pair, so the current name
                                        ' stays with its share.
                                        If proverka = "" Then
                                            proverka = proverka + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                        Else
                                            proverka = proverka + "*" + words(i * 3 + 3) + "*" + CStr(CInt(words(i * 3 + 4)) / prov_mass.Length) + "*" + "шт."
                                        End If
                                    End If
                                End If

                            Next
                        End If
                        ' Entries with the same name are summed into the first one, and the later
                        ' ones are marked "-0" for removal. For example, "A*2*шт.*B*1*шт.*A*2*шт."
                        ' becomes "A*4*шт.*B*1*шт.".
                        If proverka <> "" Then
                            Try
                                Dim is_mass As String() = proverka.Split("*")

                                ' Both bounds are the triplet count. A name already marked "-0" is
                                ' excluded from further merging by the test below.
                                For j = 0 To is_mass.Length / 3 - 1
                                    For k = 0 To is_mass.Length / 3 - 1
                                        If j <> k Then
                                            If is_mass(j * 3) = is_mass(k * 3) And is_mass(k * 3) <> "-0" Then
                                                If is_mass(j * 3 + 2) = "шт." Then
                                                    ' Pieces are summed rounded to ten decimals, so the shares add up to the
                                                    ' whole; other units are summed as decimals and formatted with two places.
                                                    is_mass(j * 3 + 1) = Math.Round(CDbl(is_mass(j * 3 + 1)) + CDbl(is_mass(k * 3 + 1)), 10)
                                                Else
                                                    is_mass(j * 3 + 1) = Format(CDbl(is_mass(j * 3 + 1)) + CDbl(is_mass(k * 3 + 1)), "0.00")
                                                End If
                                                ' All three fields of the absorbed triplet are
                                                ' blanked, so the rebuild below drops it.
                                                is_mass(k * 3) = "-0"
                                                is_mass(k * 3 + 1) = "-0"
                                                is_mass(k * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                ' The list is rebuilt from the surviving fields, and the trailing
                                ' "*" left by the loop is cut off below.
                                proverka = ""
                                For j = 0 To is_mass.Length - 1
                                    If is_mass(j) <> "-0" Then
                                        proverka = proverka + is_mass(j) + "*"
                                    End If
                                Next
                                If proverka.EndsWith("*") Then
                                    proverka = proverka.Remove(proverka.Length - 1, 1)
                                End If
                            Catch ex As Exception

                            End Try
                            ' The whole merged list, which itself contains "*", goes into the name
                            ' slot. The quantity and unit slots get "&" so the final rebuild omits
                            ' them, which splices the new triplets in place of the old one.
                            words(i * 3 + 3) = proverka
                            words(i * 3 + 4) = "&"
                            words(i * 3 + 5) = "&"
                        End If
                        ' The row scan stops after the first row with the triplet's name, even
                        ' when proverka stayed empty.
                        Exit For
                    End If
                Next
            Next
            ' specif is rebuilt from words with the "&" slots skipped. A header h1*h2*h3 and a
            ' triplet X*4*шт. whose name became "A*3*шт.*B*1*шт." yield
            ' "h1*h2*h3*A*3*шт.*B*1*шт.".
            specif = ""
            For i = 0 To words.Length - 1
                If words(i) <> "&" Then
                    If i = words.Length - 1 Then
                        specif = specif + words(i)
                    Else
                        specif = specif + words(i) + "*"
                    End If
                End If
            Next
            ' This is needed when the last fields were "&", because the separator after the
            ' preceding field is then the final character.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
