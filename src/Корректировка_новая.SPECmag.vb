' Expands a "*"-separated list of name, quantity and unit triples by matching each name to a row
' of Первоначальная_База.DataGridView2 and replacing the triple with the items that row leads to.
' The row may first give up its name to a column 14 alternative that lists Form1.marcaOPOR in
' column 22. Columns 16 and 17 of the row, checked against the ";"-separated prov and otvet lists,
' decide which items are written and in what share. Cable data comes from DataGridView5. Duplicate
' names are then merged, and the whole list is written back into specif.
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlServerCe
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Net.Mail
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' specif is read as text and split on "*", and it is only reassigned in the rebuild at the
    ''' end, so an exception before that point leaves the caller's value as passed in; the outer
    ''' Catch swallows it. Elements 0 to 2 pass through untouched. Triples start at index 3 and hold
    ''' a name, a quantity and a third field. A triple whose name matches no grid row, or whose row
    ''' has column 16 empty or "0", stays unchanged.
    ''' </summary>
    Public Sub SPECmag(ByRef specif As Object, prov As String, otvet As String)
        Try
            Dim mas1 = specif.ToString.Split("*")
            ' k is the last triple index after the three leading elements, and the Double loop
            ' stops at the largest whole i not above it. Example: 9 elements give k = (9 - 3) / 3
            ' - 1 = 1, so i = 0 and 1 cover indices 3 and 6. With 8 elements k is about 0.67 and
            ' only i = 0 runs. With 5 elements k is negative and no pass runs.
            Dim k As Double = (mas1.Length - 3) / 3 - 1
            For i As Double = 0 To k
                ' punkt is the current triple's name; its quantity is at i * 3 + 4 and its third
                ' field at i * 3 + 5.
                Dim punkt As String = mas1(i * 3 + 3)
                ' Rows are keyed by column 1 joined with a space to the DISTANCE column. Only the
                ' first row equal to punkt is handled, because GoTo pp at the end of the match
                ' leaves this loop.
                For qww As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    'записываем первый столбец и строку 
                    If Первоначальная_База.DataGridView2.Item(1, qww).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, qww).Value = punkt Then
                        ' Substitution step: when the "^"-separated list in column 22 lacks
                        ' Form1.marcaOPOR as an exact entry, the first column 14 alternative whose
                        ' own row lists it takes over the triple's name. Row qww is still the one
                        ' read by every later step.
                        If Form1.marcaOPOR <> "" Then
                            Try
                                If Первоначальная_База.DataGridView2.Item(22, qww).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, qww).Value <> "" Then
                                        Dim ss As Integer = 0
                                        Dim mas2 = Первоначальная_База.DataGridView2.Item(22, qww).Value.ToString.Split("^")
                                        For ff = 0 To mas2.Length - 1
                                            If mas2(ff) = Form1.marcaOPOR Then
                                                ss = 1
                                                Exit For
                                            End If
                                        Next
                                        ' ss is still 0 only when no column 22 entry equalled
                                        ' marcaOPOR, so a row that already lists it keeps its
                                        ' name.
                                        If ss = 0 Then
                                            If Первоначальная_База.DataGridView2.Item(14, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(14, qww).Value <> Nothing Then

                                                ' Column 14 holds "^"-separated keys of other rows,
                                                ' in the same column 1 plus DISTANCE form, and they
                                                ' are tried in order.
                                                Dim masiv As String() = Первоначальная_База.DataGridView2.Item(14, qww).Value.ToString.Split("^")
                                                ' Any exception during the alternative search is
                                                ' swallowed, and the name stays as it was.
                                                Try
                                                    For ee = 0 To masiv.Length - 1
                                                        For wwe As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            'записываем первый столбец и строку 
                                                            If Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value = masiv(ee) Then
                                                                If Первоначальная_База.DataGridView2.Item(22, wwe).Value IsNot DBNull.Value Then
                                                                    ' Contains only narrows the candidates. The split
                                                                    ' below still needs an exact entry, so a list
                                                                    ' holding a longer text that contains marcaOPOR does
                                                                    ' not qualify.
                                                                    If Первоначальная_База.DataGridView2.Item(22, wwe).Value.ToString.Contains(Form1.marcaOPOR) Then

                                                                        Dim mas3 = Первоначальная_База.DataGridView2.Item(22, wwe).Value.ToString.Split("^")
                                                                        For ff = 0 To mas3.Length - 1
                                                                            If Form1.marcaOPOR = mas3(ff) Then
                                                                                ' The triple is renamed here, and the jump to aa
                                                                                ' ends both the key search and the row search at the
                                                                                ' first qualifying alternative.
                                                                                mas1(i * 3 + 3) = masiv(ee)
                                                                                GoTo aa
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If
                                                                ' Only the first row carrying this key is examined.
                                                                ' If it fails the marcaOPOR test, the search moves
                                                                ' to the next key and not to later rows with the
                                                                ' same key.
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
' aa is also reached by falling through, so the item building below runs whether or not a
' substitution happened.
aa:
                        ' spec collects replacement triples in the form name*quantity*шт., joined
                        ' by "*". If it stays empty, the triple is left as it is.
                        Dim spec As String = ""
                        'начали расписывать
                        If Первоначальная_База.DataGridView2.Item(16, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(16, qww).Value <> "0" And (Первоначальная_База.DataGridView2.Item(17, qww).Value = "" Or Первоначальная_База.DataGridView2.Item(17, qww).Value = "0") Then
                            ' This branch runs when column 16 is set (neither empty nor "0") and
                            ' column 17 is empty or "0". The quantity is shared evenly over all
                            ' otvet entries, whether or not each entry finds a match.
                            Dim otv As String() = otvet.Split(";")
                            For ss As Integer = 0 To otv.Length - 1
                                Dim ab As String = otv(ss)
                                ' Only one leading space is dropped, so "A; B" yields "A" and "B".
                                If ab.StartsWith(" ") Then
                                    ab = ab.Remove(0, 1)
                                End If
                                ' When the row itself lists the otvet entry in column 16, the
                                ' triple's own (possibly substituted) name gets the share.
                                ' Otherwise a column 14 alternative whose column 16 lists the
                                ' entry is used.
                                If Первоначальная_База.DataGridView2.Item(16, qww).Value.ToString.Contains(ab) Then
                                    If spec = "" Then
                                        ' CInt of the quantity text divided with "/" gives a
                                        ' Double share. For example, quantity 5 over two otvet
                                        ' entries gives 2.5 each.
                                        spec = spec & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / otv.Length) & "*" & "шт."
                                    Else
                                        spec = spec & "*" & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / otv.Length) & "*" & "шт."
                                    End If
                                Else
                                    If Первоначальная_База.DataGridView2.Item(14, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(14, qww).Value <> Nothing Then

                                        Dim masiv As String() = Первоначальная_База.DataGridView2.Item(14, qww).Value.ToString.Split("^")
                                        Try
                                            For ee = 0 To masiv.Length - 1
                                                For wwe As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    'записываем первый столбец и строку 
                                                    If Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value = masiv(ee) Then
                                                        If Первоначальная_База.DataGridView2.Item(16, wwe).Value.ToString.Contains(ab) Then

                                                            If spec = "" Then
                                                                spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + CStr(CInt(mas1(i * 3 + 4)) / otv.Length) + "*" + "шт."
                                                            Else
                                                                spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + CStr(CInt(mas1(i * 3 + 4)) / otv.Length) + "*" + "шт."
                                                            End If
                                                            ' Setting ee to its last value makes the key loop
                                                            ' end after this pass, so only the first matching
                                                            ' alternative receives the share.
                                                            ee = masiv.Length - 1
                                                        End If
                                                        ' The row loop stops at the first row with the key
                                                        ' whether or not its column 16 matched, and the next
                                                        ' key is then tried.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Next

                        End If
                        ' This branch runs when both column 16 and column 17 are set. Each prov
                        ' entry is checked against column 16 and its paired otvet entry against
                        ' column 17, and each prov entry takes the quantity divided by the number
                        ' of prov entries.
                        If Первоначальная_База.DataGridView2.Item(17, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(17, qww).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(16, qww).Value <> "0" Then
                            Dim proverka1 As String() = prov.Split(";")
                            Dim otv1 As String() = otvet.Split(";")
                            'проверка на указание лунки номенклатуры
                            For ss As Integer = 0 To proverka1.Length - 1
                                Dim sumproverka As String = proverka1(ss)
                                ' Entries of prov and otvet are paired by position. When otvet
                                ' has fewer entries than prov, the unpaired ones carry no otvet
                                ' condition. Both entries lose their leading space.
                                Dim sumotv As String = If(ss < otv1.Length, otv1(ss), "")
                                If sumproverka.StartsWith(" ") Then
                                    sumproverka = sumproverka.Remove(0, 1)
                                End If
                                If sumotv.StartsWith(" ") Then sumotv = sumotv.Remove(0, 1)
                                ' Selection by cross-section runs only for a quantity of exactly
                                ' "4" and a prov cable containing "TELREVAN-2". Other cases go to the
                                ' variant search below.
                                If mas1(i * 3 + 4) = "4" And sumproverka.Contains("TELREVAN-2") Then ' Начинаем проверку на подбор кабеля основываясь на тип telrevan
                                    Try 'Сравниваем сечения и проверяем их бы ли ли раньше уже найдены
                                        ' kol1 and rev record that the range-based 3-piece and
                                        ' 1-piece items were already added, so each is added at
                                        ' most once per prov entry. kol counts items added by
                                        ' exact value.
                                        Dim rev As Integer = 0
                                        Dim kol As Integer = 0
                                        Dim kol1 As Integer = 0
                                        Dim secp As String = ""
                                        Dim lengp As String = ""
                                        Dim seco As String = ""
                                        Dim lengo As String = ""
                                        Try


                                            ' DataGridView5 rows are keyed by column 1 joined with
                                            ' a space to column 2. The row named by the prov entry
                                            ' supplies column 11 into secp and column 15 into
                                            ' lengp, and with no match both stay empty.
                                            For es = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, es).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, es).Value.ToString = sumproverka Then

                                                    secp = Первоначальная_База.DataGridView5.Item(11, es).Value.ToString
                                                    lengp = Первоначальная_База.DataGridView5.Item(15, es).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Try


                                            ' The same lookup for the paired otvet entry fills
                                            ' seco and lengo.
                                            For es = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, es).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, es).Value.ToString = sumotv Then

                                                    seco = Первоначальная_База.DataGridView5.Item(11, es).Value.ToString
                                                    lengo = Первоначальная_База.DataGridView5.Item(15, es).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try


                                        ' The candidates are the column 14 alternatives of the
                                        ' current row. Each candidate row describes itself with
                                        ' parallel "^"-separated lists: names in column 8 and
                                        ' values in column 9 at the same positions.
                                        Dim mas2 = Первоначальная_База.DataGridView2.Item(14, qww).Value.ToString.Split("^")
                                        kol = 0

                                        For ee = 0 To mas2.Length - 1
                                            For wwe As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                'записываем первый столбец и строку 
                                                If Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value = mas2(ee) Then
                                                    Dim ssum As String() = Первоначальная_База.DataGridView2.Item(8, wwe).Value.ToString.Split("^")
                                                    Dim sumehe As String() = Первоначальная_База.DataGridView2.Item(9, wwe).Value.ToString.Split("^")
                                                    Dim sech As String = ""
                                                    Dim sech1 As String = ""
                                                    Dim sech2 As String = ""
                                                    'ищем сечение в проверку
                                                    For cc = 0 To ssum.Length - 1
                                                        ' A value under "Сечение жилы, мм2" ends the scan.
                                                        ' Otherwise the values under the main-line
                                                        ' ("магистрали") and branch ("ответвления") names
                                                        ' are kept as ranges.
                                                        If ssum(cc) = "Сечение жилы, мм2" Then
                                                            sech = sumehe(cc)
                                                            Exit For
                                                        Else
                                                            If ssum(cc) = "Сечение жил магистрали, мм2" Then
                                                                sech1 = sumehe(cc)
                                                            End If
                                                            If ssum(cc) = "Сечение жил ответвления, мм2" Then
                                                                sech2 = sumehe(cc)
                                                            End If
                                                        End If
                                                    Next
                                                    ' For a single-value candidate, a value equal to
                                                    ' secp as text adds it with 3 pieces. A value equal
                                                    ' to lengp, compared after turning "." into ",",
                                                    ' adds it with 1 piece. Together 3 + 1 make up the
                                                    ' quantity 4 this branch requires.
                                                    If sech <> "" Then
                                                        'начинаем проверку
                                                        If secp = sech Then
                                                            If spec = "" Then
                                                                spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "3" + "*" + "шт."
                                                            Else
                                                                spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "3" + "*" + "шт."
                                                            End If
                                                            kol += 1
                                                        End If
                                                        If lengp.Replace(".", ",") = sech.Replace(".", ",") Then
                                                            If spec = "" Then
                                                                spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "1" + "*" + "шт."
                                                            Else
                                                                spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "1" + "*" + "шт."
                                                            End If
                                                            kol += 1
                                                        End If
                                                        ' Once two items have been added this way, the
                                                        ' candidate loop ends after this pass.
                                                        If kol = 2 Then
                                                            ee = mas2.Length - 1
                                                        End If
                                                    End If
                                                    ' Ranges are written as "low-high", and both must
                                                    ' split into exactly two parts; bounds are
                                                    ' inclusive. Example: main "16-95" and branch "4-35"
                                                    ' with secp 50 and seco 10 add the candidate with 3
                                                    ' pieces. lengp and lengo inside the same ranges add
                                                    ' it with 1 piece.
                                                    If sech1 <> "" And sech2 <> "" Then
                                                        Dim raz As String() = sech1.Split("-")
                                                        Dim raz2 As String() = sech2.Split("-")
                                                        If raz.Length = 2 And raz2.Length = 2 Then
                                                            If CDbl(secp) >= CDbl(raz(0)) And CDbl(secp) <= CDbl(raz(1)) And CDbl(seco) >= CDbl(raz2(0)) And CDbl(seco) <= CDbl(raz2(1)) And kol1 = 0 Then
                                                                If spec = "" Then
                                                                    spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "3" + "*" + "шт."
                                                                Else
                                                                    spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "3" + "*" + "шт."
                                                                End If
                                                                kol1 = 1
                                                            End If
                                                            If CDbl(lengp) >= CDbl(raz(0)) And CDbl(lengp) <= CDbl(raz(1)) And CDbl(lengo) >= CDbl(raz2(0)) And CDbl(lengo) <= CDbl(raz2(1)) And rev = 0 Then
                                                                If spec = "" Then
                                                                    spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + "1" + "*" + "шт."
                                                                End If
                                                                rev = 1
                                                            End If
                                                        End If
                                                        ' When both range items are found, the candidate
                                                        ' loop ends after this pass.
                                                        If kol1 = 1 And rev = 1 Then
                                                            ee = mas2.Length - 1
                                                        Else

                                                        End If

                                                    End If

                                                    ' Only the first row with each key is examined
                                                    ' before moving to the next key.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                        ' Any failure lands here, for example CDbl on an empty
                                        ' value when a cable is absent from DataGridView5, or a
                                        ' column 9 list shorter than column 8. The triple's own
                                        ' name is then added with the quantity divided by the prov
                                        ' count. Items appended before the failure remain in spec.
                                        If spec = "" Then
                                            spec = spec & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) & "*" & "шт."
                                        Else
                                            spec = spec & "*" & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) & "*" & "шт."
                                        End If
                                    End Try

                                Else


                                    ' Outside the TELREVAN-2 case, the first column 14 alternative
                                    ' whose row lists both the prov entry in column 16 and the
                                    ' otvet entry in column 17 takes the share, unless the row
                                    ' itself already lists both. An empty otvet entry always
                                    ' matches, because Contains with an empty string returns True.
                                    If Not Первоначальная_База.DataGridView2.Item(16, qww).Value.ToString.Contains(sumproverka) Or Not Первоначальная_База.DataGridView2.Item(17, qww).Value.ToString.Contains(sumotv) Then
                                        'проверка на указание спецификации
                                        If Первоначальная_База.DataGridView2.Item(14, qww).Value <> "" And Первоначальная_База.DataGridView2.Item(14, qww).Value <> Nothing Then

                                            Dim masiv As String() = Первоначальная_База.DataGridView2.Item(14, qww).Value.ToString.Split("^")
                                            Try
                                                For ee = 0 To masiv.Length - 1
                                                    For wwe As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        'записываем первый столбец и строку 
                                                        If Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value = masiv(ee) Then
                                                            If Первоначальная_База.DataGridView2.Item(16, wwe).Value.ToString.Contains(sumproverka) And Первоначальная_База.DataGridView2.Item(17, wwe).Value.ToString.Contains(sumotv) Then
                                                                If spec = "" Then
                                                                    spec = spec + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) + "*" + "шт."
                                                                Else
                                                                    spec = spec + "*" + Первоначальная_База.DataGridView2.Item(1, wwe).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, wwe).Value + "*" + CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) + "*" + "шт."
                                                                End If
                                                                ' Ending the key loop after this pass gives the
                                                                ' share to one alternative only.
                                                                ee = masiv.Length - 1

                                                            End If
                                                            Exit For

                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else
                                        'конец проверки для перебора лунок
                                        If spec = "" Then
                                            ' The row itself lists both entries, so the triple's
                                            ' own name keeps this share.
                                            spec = spec & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) & "*" & "шт."
                                        Else
                                            spec = spec & "*" & mas1(i * 3 + 3) & "*" & CStr(CInt(mas1(i * 3 + 4)) / proverka1.Length) & "*" & "шт."
                                        End If

                                    End If
                                End If
                            Next

                        End If

                        If spec <> "" Then
                            Try
                                ' Merges entries with equal names. Each later duplicate's quantity
                                ' is added to the first occurrence, and the duplicate's three
                                ' fields are marked "-0" so the rebuild below drops them. Example:
                                ' "A*2*шт.*B*1*шт.*A*2*шт." becomes "A*4*шт.*B*1*шт.".
                                Dim mas2 = spec.Split("*")
                                For kk = 0 To mas2.Length / 3 - 1
                                    For kkk = 0 To mas2.Length / 3 - 1
                                        If kk <> kkk Then
                                            ' The "-0" test stops a triple that was already
                                            ' emptied from being merged again.
                                            If mas2(kk * 3) = mas2(kkk * 3) And mas2(kkk * 3) <> "-0" Then
                                                If mas2(kk * 3 + 2) = "шт." Then
                                                    ' Fractional piece counts from the splits above
                                                    ' are added rounded to ten decimals, so shares add
                                                    ' up to the whole, e.g. 1.5 + 1.5 gives 3. A count
                                                    ' that appears once keeps its fraction.
                                                    mas2(kk * 3 + 1) = System.Math.Round(CDbl(mas2(kk * 3 + 1)) + CDbl(mas2(kkk * 3 + 1)), 10)
                                                Else
                                                    ' Units other than "шт." are summed and written with
                                                    ' two decimals.
                                                    mas2(kk * 3 + 1) = Strings.Format(CDbl(mas2(kk * 3 + 1)) + CDbl(mas2(kkk * 3 + 1)), "0.00")
                                                End If
                                                mas2(kkk * 3) = "-0"
                                                mas2(kkk * 3 + 1) = "-0"
                                                mas2(kkk * 3 + 2) = "-0"
                                            End If

                                        End If
                                    Next
                                Next
                                ' spec is rebuilt from the fields that were not marked, and the
                                ' trailing "*" is trimmed afterwards.
                                spec = ""
                                For fgh = 0 To mas2.Length - 1
                                    If mas2(fgh) <> "-0" Then
                                        spec = spec & mas2(fgh) & "*"
                                    End If
                                Next
                                If spec.EndsWith("*") Then
                                    spec = spec.Remove(spec.Length - 1, 1)
                                End If
                            Catch ex As Exception

                            End Try

                            ' The merged list takes the name slot. The quantity and third slots
                            ' get "&", which the final rebuild skips, so the expanded items
                            ' replace the original triple in place.
                            mas1(i * 3 + 3) = spec
                            mas1(i * 3 + 4) = "&"
                            mas1(i * 3 + 5) = "&"
                        End If
                        ' Leaves the row search once the first matching row has been handled.
                        GoTo pp
                    End If
                Next
pp:
            Next
            ' specif is rebuilt from every element except the "&" markers. Because specif is
            ' ByRef, the caller's variable now holds this String.
            specif = ""
            For ss As Integer = 0 To mas1.Length - 1
                If mas1(ss) <> "&" Then
                    If ss = mas1.Length - 1 Then
                        specif += mas1(ss)

                    Else
                        specif = specif + mas1(ss) + "*"
                    End If
                End If
            Next
            ' A trailing "*" appears when the last element is a marker. For example, X, Y, Z,
            ' A*2*шт., &, & first builds "X*Y*Z*A*2*шт.*", and the trim removes the final "*".
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
