' Rewrites a specification string of name*quantity*unit groups so that each listed item is
' replaced by the extra equipment that goes with it. For each group the method finds the item's
' row in Первоначальная_База.DataGridView2 by its column 1 and DISTANCE key. It may first swap the
' name for a column 14 alternative that suits Form1.marcaOPOR. It then builds replacement groups
' from the ';'-separated names in prov or otvet and the row's columns 14, 16 and 17, using core
' sizes from DataGridView5 and columns 8 and 9 for TELREVAN-2 names. Equal names are summed, the
' string is rebuilt, and the text after '#' is put back.
Imports System.Data.SQLite
Imports Newtonsoft.Json

Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

#Region "Подпрограмма добавления дополнительного оборудования в СПЕЦ"
    ''' <summary>
    ''' specif is expected to hold text such as "head*A*6*шт.*B*2*м#rest": element 0 is carried
    ''' through untouched, then name, quantity and unit repeat in groups of three. prov lists the
    ''' automatic extra names and otvet the user's manual choice, both separated by ';'. The
    ''' rewritten text is assigned back to specif through ByRef, so the caller sees it directly.
    ''' </summary>
    Sub SPECdop(ByRef specif As Object, ByVal prov As String, ByVal otvet As String)
        ' An error not handled inside ends the method with a message, and specif is put back as
        ' it was given.
        Dim specif0 As Object = specif
        ' Most inner searches swallow their own errors where they happen. Only errors outside
        ' those blocks reach this handler, for example in the group loop, in the column 16 and 17
        ' conditions or in the final rebuild.
        Try
            Dim pustSTR As String = ""   'Строка для сбора доп. материалов
            Dim rez1() As String
            Dim prov1(), otvet1() As String
            ' Only the text before the first '#' is processed, and only the piece between the
            ' first and a second '#' is kept for re-appending. Anything after a second '#' is not
            ' written back. otvet1 is reused later for the manual names.
            If specif.Contains("#") = True Then
                otvet1 = specif.Split("#")
                specif = otvet1(0)              'то что в скобках
                pustSTR = otvet1(1)
            End If
            rez1 = specif.ToString.Split("*")
            ' The bound (Length - 1) / 3 - 1 uses floating division, so a trailing incomplete
            ' group is not visited. With 7 elements U runs 0 and 1 and covers indices 1 to 6. With
            ' 1 element (no '*') the loop does not run and the text comes back unchanged.
            For U = 0 To (rez1.Length - 1) / 3 - 1
                ' A row is identified everywhere in this method by column 1 and the DISTANCE
                ' column joined by one space, and the group's name must equal that key exactly.
                Dim marker2 = rez1(U * 3 + 1)
                ' Only the first row whose key equals the name is processed. The Exit For at the
                ' end of the match block stops the scan, so a later row with the same key is
                ' ignored.
                For p = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1       'определяем строку обоснования
                    If Первоначальная_База.DataGridView2(1, p).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, p).Value = marker2 Then

                        'ПОИСК НАИМЕНОВАНИЙ КОТОРЫЕ ЗАМЕНЯЮТ ОСНОВНОЕ ОБОРУДОВАНИЕ
                        If Form1.marcaOPOR <> "" Then
                            ' Alternative lookup. When the row's column 22 ('^'-separated) does
                            ' not list Form1.marcaOPOR exactly, the keys in column 14 are tried in
                            ' order. The first one whose own row lists that brand replaces the
                            ' group's name. Errors in this search are swallowed, so the item is
                            ' still recounted below.
                            Try
                                ' Column 22 is read only when it is neither DBNull nor empty;
                                ' otherwise no alternative is looked for and the item keeps its
                                ' name.
                                If Первоначальная_База.DataGridView2.Item(22, p).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, p).Value <> "" Then
                                        'Если одна опора, то показать три. Если обе опоры, то показать 1
                                        Dim control As Integer = 0
                                        Dim massmark() As String = Первоначальная_База.DataGridView2.Item(22, p).Value.ToString.Split("^")

                                        For o = 0 To massmark.Length - 1
                                            ' control becomes 1 only on an exact match of a whole
                                            ' '^' part, so a brand that merely appears inside a
                                            ' longer part does not count as listed.
                                            If massmark(o) = Form1.marcaOPOR Then
                                                control = 1
                                                Exit For
                                            End If
                                        Next

                                        'Выявляем дополнительные наименования в столбце 14, которые через слеш идут
                                        If control = 0 Then
                                            ' Column 14 holds the '^'-separated keys of related
                                            ' rows. The same list serves as the candidate set for
                                            ' every search further down.
                                            If Первоначальная_База.DataGridView2.Item(14, p).Value <> "" And Первоначальная_База.DataGridView2.Item(14, p).Value <> Nothing Then
                                                'и перебираем массив, проверяем столбец 22, если найдена нужная марка опоры, то вместо предыдущего провода заменяем его на новый
                                                Dim massmark2() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^")
                                                Try
                                                    For o = 0 To massmark2.Length - 1
                                                        For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1       'определяем строку обоснования
                                                            ' For each alternative key only its first matching
                                                            ' row is checked. The Exit For below then moves on
                                                            ' to the next alternative whether or not that row's
                                                            ' brand fitted.
                                                            If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = massmark2(o) Then
                                                                If Первоначальная_База.DataGridView2.Item(22, j).Value IsNot DBNull.Value Then
                                                                    ' Contains is only a quick filter. The split below
                                                                    ' requires an exact part match, so a brand that is a
                                                                    ' substring of another brand does not select the
                                                                    ' row.
                                                                    If Первоначальная_База.DataGridView2.Item(22, j).Value.ToString().Contains(Form1.marcaOPOR) Then   'если применяется нужная марка опоры
                                                                        Dim rez11() As String = Первоначальная_База.DataGridView2.Item(22, j).Value.ToString.Split("^")
                                                                        For i = 0 To rez11.Length - 1
                                                                            If Form1.marcaOPOR = rez11(i) Then  'Проверка, подходит ли марка опоры этому оборудованию
                                                                                ' Only the name slot is replaced; quantity and unit
                                                                                ' stay. The recount below still reads columns 14, 16
                                                                                ' and 17 of the original row p, not of the
                                                                                ' alternative's row.
                                                                                rez1(U * 3 + 1) = massmark2(o)
                                                                                ' The jump leaves both loops and the Try blocks at
                                                                                ' once, so the first fitting alternative wins and no
                                                                                ' later one is examined.
                                                                                GoTo pereschet
                                                                            End If
                                                                        Next
                                                                    End If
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
                                End If
                            Catch ex2 As Exception
                            End Try
                        End If

' controlsipov collects the replacement for this item as name*quantity*unit groups joined by '*'.
' If it is still empty after the three cases below, the group is left as it is, including a name
' swapped above.
pereschet:
                        'Переставляем количество
                        Dim controlsipov As String = ""
                        ' The three cases that follow exclude one another. This one needs column
                        ' 16 set and either no column 17 value or no otvet. The next needs 16, 17
                        ' and otvet all set. The last needs 17 set, 16 empty or "0", and no otvet.
                        ' A row with neither column set, or with only 17 set and a non-empty
                        ' otvet, gets no replacement.
                        If Первоначальная_База.DataGridView2.Item(16, p).Value <> "" And Первоначальная_База.DataGridView2.Item(16, p).Value <> "0" And (Первоначальная_База.DataGridView2.Item(17, p).Value = "" Or Первоначальная_База.DataGridView2.Item(17, p).Value = "0" Or otvet = "") Then
                            ' In this case a non-empty otvet replaces prov entirely; prov is used
                            ' only when the user made no choice.
                            If otvet = "" Then
                                prov1 = prov.Split(";")                 'основное наименование в столбце 16
                            Else
                                prov1 = otvet.Split(";")               'пользовательский выбор доп. обор.для автоматической корректировки
                            End If
                            ' Each name loses at most one leading space, so "A; B" gives "A" and
                            ' "B". A second leading space would stay and make the name fail the
                            ' comparisons.
                            For t = 0 To prov1.Length - 1
                                Dim dopm As String = prov1(t)
                                If dopm.StartsWith(" ") Then
                                    dopm = dopm.Remove(0, 1)
                                End If
                                ' The quantity is compared as text, so only "4" and "5" start the
                                ' core-size search for TELREVAN-2 accessories. Any other quantity goes
                                ' to the share logic below.
                                If (rez1(U * 3 + 2) = "5" Or rez1(U * 3 + 2) = "4") And dopm.Contains("TELREVAN-2") Then   'поиск жил в TELREVAN
                                    ' For TELREVAN-2 names the item is replaced by a column 14
                                    ' candidate whose core size fits the values read for the name.
                                    ' It gets 3 + 1 pieces for quantity 4 and 4 + 1 for quantity
                                    ' 5, and the merge below sums these into the original
                                    ' quantity.
                                    Try
                                        ' marker counts the matches found for the current
                                        ' candidate. nachalo is controlsipov's length before this
                                        ' name, so entries added for a candidate that does not
                                        ' fully match can be cut off again.
                                        Dim marker As Integer = 0
                                        Dim nachalo As Integer = controlsipov.Length
                                        Dim zna4HCH As String = "" 'Искомая величина
                                        Dim providch As String = ""
                                        '1Проходим по периметру таблицы шаблона и ищем все строки с нужным проводом
                                        Try
                                            ' Only the first DataGridView5 row whose columns 1 and
                                            ' 2 form dopm is read. If none matches, both values
                                            ' stay empty. A range comparison below then throws and
                                            ' sends the name to the share fallback in the Catch,
                                            ' while an exact comparison simply fails.
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = dopm Then
                                                    zna4HCH = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    providch = Первоначальная_База.DataGridView5(15, j).Value.ToString      'sech1 пров
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex3 As Exception
                                        End Try

                                        '2Ищем по периметру столбца 14 одинаковые наименования, совпадающие с найденньм проводом 
                                        Dim vChODOV() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^") 'Перечисление всех необходимых вводных проводов
                                        marker = 0
                                        For t1 = 0 To vChODOV.Length - 1
                                            For u1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1    'проходим по всему периметру первоначальной базы в поисках ...
                                                If Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value = vChODOV(t1) Then 'то, что ищем
                                                    ' Columns 8 and 9 of a candidate row are parallel
                                                    ' '^' lists of parameter names and values, so the
                                                    ' value at a size parameter's position is that size.
                                                    Dim mas() As String = Первоначальная_База.DataGridView2.Item(8, u1).Value.ToString.Split("^")
                                                    Dim mas1() As String = Первоначальная_База.DataGridView2.Item(9, u1).Value.ToString.Split("^")
                                                    'Проходим по масииву, ищем  жилы
                                                    Dim secHkabel As String = ""        'linevod1
                                                    Dim secHKm As String = ""           'linevod2
                                                    Dim secHKo As String = ""           'linevod3
                                                    ' A single-core size ends the scan at once. Trunk
                                                    ' and branch sizes are collected as the scan passes
                                                    ' them, so a row whose list has a trunk or branch
                                                    ' size before the single-core size yields both
                                                    ' kinds.
                                                    For i1 = 0 To mas.Length - 1
                                                        If mas(i1) = "Сечение жилы, мм2" Then
                                                            secHkabel = mas1(i1)
                                                            Exit For
                                                        ElseIf mas(i1) = "Сечение жил магистрали, мм2" Then
                                                            'провод найден
                                                            secHKm = mas1(i1)
                                                        ElseIf mas(i1) = "Сечение жил ответвления, мм2" Then
                                                            'провод найден
                                                            secHKo = mas1(i1)
                                                        End If
                                                    Next
                                                    ' Quantity 4: a single-core size written as "a-b" is
                                                    ' an inclusive range read with CDbl. It must split
                                                    ' into exactly two parts, otherwise it never
                                                    ' matches.
                                                    If rez1(U * 3 + 2) = "4" Then   'Длина 43
                                                        If secHkabel <> "" Then
                                                            If secHkabel.Contains("-") Then
                                                                ' Example: size "10-22" and a column 11 value of
                                                                ' "16" give 10 ≤ 16 ≤ 22, so this candidate gets 3
                                                                ' pieces. If the column 15 value also lies in 10–22
                                                                ' it adds the single piece.
                                                                Dim rezSeh() As String = secHkabel.Split("-")         '43    iV 10-22
                                                                If rezSeh.Length = 2 Then
                                                                    If CDbl(zna4HCH) >= CDbl(rezSeh(0)) And CDbl(zna4HCH) <= CDbl(rezSeh(1)) Then
                                                                        If controlsipov = "" Then
                                                                            controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                        Else
                                                                            controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                        End If
                                                                        marker += 1
                                                                    End If
                                                                    If CDbl(providch) >= CDbl(rezSeh(0)) And CDbl(providch) <= CDbl(rezSeh(1)) Then
                                                                        If controlsipov = "" Then
                                                                            controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                        Else
                                                                            controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                        End If
                                                                        marker += 1
                                                                    End If
                                                                End If
                                                            Else
                                                                ' Without a dash the size must equal the column 11
                                                                ' value as written. The column 15 value is compared
                                                                ' after turning '.' into ',' on both sides, so "2.5"
                                                                ' equals "2,5".
                                                                If zna4HCH = secHkabel Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                                If providch.Replace(".", ",") = secHkabel.Replace(".", ",") Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                            End If
                                                            ' Both entries must come from this one candidate.
                                                            ' With two matches t1 is set to the last index and
                                                            ' the candidate loop ends after this row. Otherwise
                                                            ' everything added since nachalo is cut off and the
                                                            ' next candidate starts again from zero.
                                                            If marker = 2 Then
                                                                t1 = vChODOV.Length - 1
                                                            Else
                                                                controlsipov = controlsipov.Substring(0, nachalo)
                                                                marker = 0
                                                            End If
                                                        End If
                                                        ' Trunk and branch sizes must both be present and
                                                        ' both be "a-b" ranges. A value counts only when it
                                                        ' lies inside both ranges at once.
                                                        If secHKm <> "" And secHKo <> "" Then
                                                            Dim rezSKm() As String = secHKm.Split("-")
                                                            Dim rezSKo() As String = secHKo.Split("-")
                                                            If rezSKm.Length = 2 And rezSKo.Length = 2 Then
                                                                If CDbl(zna4HCH) >= CDbl(rezSKm(0)) And CDbl(zna4HCH) <= CDbl(rezSKm(1)) And CDbl(zna4HCH) >= CDbl(rezSKo(0)) And CDbl(zna4HCH) <= CDbl(rezSKo(1)) Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "3" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                                ' Same test for the column 15 value, which adds the
                                                                ' single piece. A row with all three sizes runs this
                                                                ' block after the single-core block, each with its
                                                                ' own marker check.
                                                                If CDbl(providch) >= CDbl(rezSKm(0)) And CDbl(providch) <= CDbl(rezSKm(1)) And CDbl(providch) >= CDbl(rezSKo(0)) And CDbl(providch) <= CDbl(rezSKo(1)) Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                            End If
                                                            If marker = 2 Then
                                                                t1 = vChODOV.Length - 1
                                                            Else
                                                                controlsipov = controlsipov.Substring(0, nachalo)
                                                                marker = 0
                                                            End If
                                                        End If
                                                    End If
                                                    ' Quantity 5 uses 4 + 1 pieces. The single-core size
                                                    ' is only compared exactly here, never as a range,
                                                    ' so "10-22" matches only a value written exactly
                                                    ' that way.
                                                    If rez1(U * 3 + 2) = "5" Then   'Длина 511
                                                        If secHkabel <> "" Then
                                                            If zna4HCH = secHkabel Then
                                                                If controlsipov = "" Then
                                                                    controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "4" + "*" + "шт."
                                                                Else
                                                                    controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "4" + "*" + "шт."
                                                                End If
                                                                marker += 1
                                                            End If
                                                            ' As for quantity 4, the column 15 value is compared
                                                            ' with '.' and ',' treated alike, while the column
                                                            ' 11 value must match character for character.
                                                            If providch.Replace(".", ",") = secHkabel.Replace(".", ",") Then
                                                                If controlsipov = "" Then
                                                                    controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                End If
                                                                marker += 1
                                                            End If
                                                            ' As in the other branches, a single match is
                                                            ' cleared here.
                                                            If marker = 2 Then
                                                                t1 = vChODOV.Length - 1
                                                            Else
                                                                controlsipov = controlsipov.Substring(0, nachalo)
                                                                marker = 0
                                                            End If
                                                        End If
                                                        If secHKm <> "" And secHKo <> "" Then
                                                            Dim rezSKm() As String = secHKm.Split("-")
                                                            Dim rezSKo() As String = secHKo.Split("-")
                                                            If rezSKm.Length = 2 And rezSKo.Length = 2 Then
                                                                ' Trunk and branch ranges work as for quantity 4,
                                                                ' only the larger entry is 4 pieces instead of 3.
                                                                If CDbl(zna4HCH) >= CDbl(rezSKm(0)) And CDbl(zna4HCH) <= CDbl(rezSKm(1)) And CDbl(zna4HCH) >= CDbl(rezSKo(0)) And CDbl(zna4HCH) <= CDbl(rezSKo(1)) Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "4" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "4" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                                If CDbl(providch) >= CDbl(rezSKm(0)) And CDbl(providch) <= CDbl(rezSKm(1)) And CDbl(providch) >= CDbl(rezSKo(0)) And CDbl(providch) <= CDbl(rezSKo(1)) Then
                                                                    If controlsipov = "" Then
                                                                        controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    Else
                                                                        controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                    End If
                                                                    marker += 1
                                                                End If
                                                            End If
                                                            If marker = 2 Then
                                                                t1 = vChODOV.Length - 1
                                                            Else
                                                                controlsipov = controlsipov.Substring(0, nachalo)
                                                                marker = 0
                                                            End If
                                                        End If
                                                    End If
                                                    Try
                                                        ' A candidate with none of the three size parameters
                                                        ' sends this name to the general matching at
                                                        ' nahising. Any entries already kept for it stay in
                                                        ' controlsipov.
                                                        If secHkabel = "" And secHKm = "" And secHKo = "" Then  'если жилы не найдены то пробуем найти без требований "сечение жил"
                                                            GoTo nahising
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Only the first row with the candidate's key is
                                                    ' read; the loop over t1 then continues with the
                                                    ' next candidate.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch
                                        If controlsipov = "" Then
                                            ' Any error in the TELREVAN-2 search keeps the
                                            ' original name with an equal share of the quantity.
                                            ' For example, quantity 4 with two names in prov1
                                            ' gives "2".
                                            controlsipov = controlsipov + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            controlsipov = controlsipov + "*" + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                    ' Continue For skips nahising. When no candidate produced both
                                    ' matches and nothing threw, this name adds no entry at all.
                                    Continue For
                                End If
nahising:
                                ' General rule: if row p's own column 16 contains dopm, the item
                                ' keeps its name with an equal share. Otherwise the first column
                                ' 14 candidate whose column 16 contains dopm takes that share.
                                ' Contains is a substring test, and an empty name is contained in
                                ' any text.
                                If Первоначальная_База.DataGridView2.Item(16, p).Value.ToString.Contains(dopm) = False Then   'проверка на то, осталось ли еще это наименование в обосовании...если нет, то удаление
                                    If Первоначальная_База.DataGridView2.Item(14, p).Value <> "" And Первоначальная_База.DataGridView2.Item(14, p).Value <> Nothing Then   'и проходим по массиву столбца 14
                                        '3Если найденное напрямую не подходит, то ищем наименование и
                                        Dim vChODOV1() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^") 'Перечисление всех необходимых вводных проводов
                                        Try
                                            ' Each candidate's key is looked up once. If no
                                            ' candidate qualifies, or column 14 is empty, nothing
                                            ' is added for this name and its share of the quantity
                                            ' drops out.
                                            For t1 = 0 To vChODOV1.Length - 1       'проходим по массиву ввводов в поисках по всему периметру нужного нам ввода
                                                For u1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1    'проходим по всему периметру 1 базы в поисках ...
                                                    If Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value = vChODOV1(t1) Then 'то, что ищем
                                                        'вместо колько проводов первоначального наименования добавляем количество проводов доп наименования          
                                                        If Первоначальная_База.DataGridView2(16, u1).Value.ToString.Contains(dopm) Then
                                                            If controlsipov = "" Then
                                                                ' The share is CInt(quantity) divided by the number
                                                                ' of names, a Double turned into text with CStr:
                                                                ' quantity 5 over 2 names gives 2.5. A fractional
                                                                ' quantity is rounded to a whole number by CInt
                                                                ' before dividing.
                                                                controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                            Else
                                                                controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                            End If
                                                            ' Setting t1 to the last index ends the candidate
                                                            ' loop after this match, so only one candidate
                                                            ' receives the share.
                                                            t1 = vChODOV1.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch
                                        End Try
                                    End If
                                Else
                                    If controlsipov = "" Then
                                        ' The item keeps its own name and gets its share. With a
                                        ' single name in prov1 this is the full quantity, so the
                                        ' group effectively stays as it was.
                                        controlsipov = controlsipov + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                    Else
                                        controlsipov = controlsipov + "*" + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If
                        ' Case with automatic and manual names on the row and a manual choice
                        ' given. prov is always the automatic list here, and otvet1 now holds the
                        ' manual names, replacing the earlier '#' split.
                        If Первоначальная_База.DataGridView2.Item(17, p).Value <> "" And Первоначальная_База.DataGridView2.Item(17, p).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, p).Value <> "" And Первоначальная_База.DataGridView2.Item(16, p).Value <> "0" And otvet <> "" Then
                            'Запускаем сравнение выбранных вручную и автоматических доп.материалов. Обход одинаковый
                            prov1 = prov.Split(";")                 'автоматический вариант
                            otvet1 = otvet.Split(";")               'пользовательский выбор доп. обор.для автоматической корректировки
                            For t = 0 To prov1.Length - 1
                                Dim dopm As String = prov1(t)           'автоматический вариант
                                ' Automatic and manual names are paired by position. When otvet
                                ' has fewer ';' parts than prov, the unpaired names carry no manual
                                ' condition.
                                Dim dopo As String = If(t < otvet1.Length, otvet1(t), "")          'ручной вариант
                                If dopm.StartsWith(" ") Then            'если в начале стоит пробел, то удаляем его
                                    dopm = dopm.Remove(0, 1)
                                End If
                                If dopo.StartsWith(" ") Then
                                    dopo = dopo.Remove(0, 1)
                                End If
                                ' Here either the automatic name or its paired manual name may
                                ' contain TELREVAN-2 to start the core-size search.
                                If (rez1(U * 3 + 2) = "5" Or rez1(U * 3 + 2) = "4") And (dopm.Contains("TELREVAN-2") Or dopo.Contains("TELREVAN-2")) Then   'поиск жил в TELREVAN
                                    Try
                                        ' Unlike marker in the first case, counter2 is set to zero
                                        ' only once before the candidate loop and nothing is cut
                                        ' off. Matches from different candidates therefore add up
                                        ' and all stay in controlsipov.
                                        Dim counter2 As Integer = 0          'счетчик подходящих провод, если найдено 2 провода, то строка величин добавляется в обоснование
                                        Dim zna4HCH As String = ""          'Искомая величина первый провод автомат
                                        Dim zna4HCHp As String = ""         'первый провод ручной вариант
                                        Dim zna4HCHchp As String = ""       'второй провод ручной вариант
                                        Dim providch As String = ""
                                        '1Проходим по периметру таблицы шаблона и ищем все строки с нужным проводом
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = dopm Then
                                                    zna4HCH = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    ' Names containing "АС" use the column 11 value for
                                                    ' both comparisons; other names take the second
                                                    ' value from column 15.
                                                    If dopm.Contains("АС") = True Then      'Если устанавливаем сталь...то
                                                        providch = zna4HCH
                                                    Else 'Если алюминий
                                                        providch = Первоначальная_База.DataGridView5(15, j).Value.ToString
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                ' The manual name's row gives zna4HCHp and
                                                ' zna4HCHchp, used only for the branch ranges below.
                                                ' For an empty or unknown dopo both stay empty.
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = dopo Then
                                                    zna4HCHp = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    zna4HCHchp = Первоначальная_База.DataGridView5(15, j).Value.ToString      'sech1 пров
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        '2Ищем по периметру столбца 14 одинаковые наименования, совпадающие с найденньм проводом 
                                        Dim vChODOV() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^") 'Перечисление всех необходимых вводных проводов
                                        counter2 = 0
                                        For t1 = 0 To vChODOV.Length - 1
                                            For u1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1    'проходим по всему периметру первоначальной базы в поисках ...
                                                If Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value = vChODOV(t1) Then 'то, что ищем
                                                    Dim mas() As String = Первоначальная_База.DataGridView2.Item(8, u1).Value.ToString.Split("^")
                                                    Dim mas1() As String = Первоначальная_База.DataGridView2.Item(9, u1).Value.ToString.Split("^")
                                                    'Проходим по масииву, ищем  жилы
                                                    Dim secHkabel As String = ""
                                                    Dim secHKm As String = ""
                                                    Dim secHKo As String = ""
                                                    For i1 = 0 To mas.Length - 1
                                                        If mas(i1) = "Сечение жилы, мм2" Then
                                                            secHkabel = mas1(i1)
                                                            Exit For
                                                        ElseIf mas(i1) = "Сечение жил магистрали, мм2" Then
                                                            'провод найден
                                                            secHKm = mas1(i1)
                                                        ElseIf mas(i1) = "Сечение жил ответвления, мм2" Then
                                                            'провод найден
                                                            secHKo = mas1(i1)
                                                        End If
                                                    Next
                                                    ' Only the exact-match form is used here. The split
                                                    ' is 3 and 1 pieces for quantity 4, 4 and 1 for 5.
                                                    If secHkabel <> "" Then
                                                        ' The larger entry is quantity minus one, taken from
                                                        ' CInt of the quantity text, so 4 gives "3" and 5
                                                        ' gives "4".
                                                        If zna4HCH = secHkabel Then
                                                            If controlsipov = "" Then
                                                                controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) - 1) + "*" + "шт."
                                                            Else
                                                                controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) - 1) + "*" + "шт."
                                                            End If
                                                            counter2 += 1
                                                        End If
                                                        If providch.Replace(".", ",") = secHkabel.Replace(".", ",") Then
                                                            If controlsipov = "" Then
                                                                controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                            Else
                                                                controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                            End If
                                                            counter2 += 1
                                                        End If
                                                        ' Two matches end the candidate loop after this row.
                                                        ' With fewer, the next candidate is tried and
                                                        ' counter2 keeps its count.
                                                        If counter2 = 2 Then
                                                            t1 = vChODOV.Length - 1
                                                        End If
                                                    End If
                                                    If secHKm <> "" And secHKo <> "" Then
                                                        Dim rezSKm() As String = secHKm.Split("-")
                                                        Dim rezSKo() As String = secHKo.Split("-")
                                                        If rezSKm.Length = 2 And rezSKo.Length = 2 Then
                                                            ' The trunk range is checked against the automatic
                                                            ' name's values and the branch range against the
                                                            ' manual name's values. counter2 = 0 lets the larger
                                                            ' entry in only before any match, and counter2 = 1
                                                            ' lets the single piece in only right after one.
                                                            If CDbl(zna4HCH) >= CDbl(rezSKm(0)) And CDbl(zna4HCH) <= CDbl(rezSKm(1)) And CDbl(zna4HCHp) >= CDbl(rezSKo(0)) And CDbl(zna4HCHp) <= CDbl(rezSKo(1)) And counter2 = 0 Then
                                                                If controlsipov = "" Then
                                                                    controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) - 1) + "*" + "шт."
                                                                Else
                                                                    controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) - 1) + "*" + "шт."
                                                                End If
                                                                counter2 += 1
                                                            End If
                                                            If CDbl(providch) >= CDbl(rezSKm(0)) And CDbl(providch) <= CDbl(rezSKm(1)) And CDbl(zna4HCHchp) >= CDbl(rezSKo(0)) And CDbl(zna4HCHchp) <= CDbl(rezSKo(1)) And counter2 = 1 Then
                                                                If controlsipov = "" Then
                                                                    controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                Else
                                                                    controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + "1" + "*" + "шт."
                                                                End If
                                                                counter2 += 1
                                                            End If
                                                        End If
                                                        If counter2 = 2 Then
                                                            t1 = vChODOV.Length - 1
                                                        Else
                                                        End If
                                                    End If
                                                    ' Only the first row with a candidate's key is read,
                                                    ' whichever sizes it has.
                                                    Exit For
                                                End If
                                            Next
                                        Next

                                    Catch
                                        If controlsipov = "" Then
                                            ' Errors fall back to the original name with an equal
                                            ' share, as in the first case. An empty manual value
                                            ' reaching CDbl in the range test ends up here.
                                            controlsipov = controlsipov + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            controlsipov = controlsipov + "*" + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                Else
                                    ' For other names the item keeps its name with a share when
                                    ' row p's column 16 contains dopm and column 17 contains dopo.
                                    ' Otherwise the first column 14 candidate whose columns
                                    ' contain both takes the share.
                                    If Первоначальная_База.DataGridView2.Item(16, p).Value.ToString.Contains(dopm) = False Or Первоначальная_База.DataGridView2.Item(17, p).Value.ToString.Contains(dopo) = False Then            'в поисках маски: Если поиск по синус-яке не тот
                                        If Первоначальная_База.DataGridView2.Item(14, p).Value <> "" And Первоначальная_База.DataGridView2.Item(14, p).Value <> Nothing Then   'и проходим по массиву столбца 14
                                            '3Если найденное напрямую не подходит, то ищем наименование и
                                            Dim vChODOV1() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^") 'Перечисление всех необходимых вводных проводов
                                            Try
                                                For t1 = 0 To vChODOV1.Length - 1       'проходим по массиву ввводов в поисках по всему периметру нужного нам ввода
                                                    For u1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1    'проходим по всему периметру 1 базы в поисках ...
                                                        If Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value = vChODOV1(t1) Then 'то, что ищем
                                                            'вместо колько проводов первоначального наименования добавляем количество проводов доп наименования          
                                                            If Первоначальная_База.DataGridView2(16, u1).Value.ToString.Contains(dopm) And Первоначальная_База.DataGridView2(17, u1).Value.ToString.Contains(dopo) Then
                                                                If controlsipov = "" Then
                                                                    ' The share always divides by the number of
                                                                    ' automatic names in prov1, even when otvet has a
                                                                    ' different number of parts.
                                                                    controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                End If
                                                                t1 = vChODOV1.Length - 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch
                                            End Try
                                        End If
                                    Else
                                        If controlsipov = "" Then
                                            controlsipov = controlsipov + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            controlsipov = controlsipov + "*" + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Case of a row with only manual extra names in column 17 and no user
                        ' choice. prov's names are matched against column 17 of row p and of its
                        ' column 14 candidates, like the general rule above, and there is no
                        ' TELREVAN-2 search here.
                        If Первоначальная_База.DataGridView2.Item(17, p).Value <> "" And Первоначальная_База.DataGridView2.Item(17, p).Value <> "0" And otvet = "" And (Первоначальная_База.DataGridView2.Item(16, p).Value = "" Or Первоначальная_База.DataGridView2.Item(16, p).Value = "0") Then 'если нет оснковного наименования
                            Dim vChODOV1() As String = prov.Split(";")
                            For t1 = 0 To vChODOV1.Length - 1       'проходим по массиву ввводов в поисках по всему периметру нужного нам ввода
                                Dim dopm As String = vChODOV1(t1)           'автоматический вариант
                                If dopm.StartsWith(" ") Then            'если в начале стоит пробел, то удаляем его
                                    dopm = dopm.Remove(0, 1)
                                End If
                                ' If row p's column 17 already contains the name, the item keeps
                                ' its name with a share in the Else below; otherwise a candidate
                                ' is searched.
                                If Первоначальная_База.DataGridView2.Item(17, p).Value.ToString.Contains(dopm) = False Then            'в поисках маски: Если поиск по синус-яке не тот
                                    If Первоначальная_База.DataGridView2.Item(14, p).Value <> "" And Первоначальная_База.DataGridView2.Item(14, p).Value <> Nothing Then   'и проходим по массиву столбца 14
                                        '3Если найденное напрямую не подходит, то ищем наименование и
                                        Dim vChODOV11() As String = Первоначальная_База.DataGridView2.Item(14, p).Value.ToString.Split("^") 'Перечисление всех необходимых вводных проводов
                                        Try
                                            For t11 = 0 To vChODOV11.Length - 1       'проходим по массиву ввводов в поисках по всему периметру нужного нам ввода
                                                For u1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1    'проходим по всему периметру 1 базы в поисках ...
                                                    If Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value = vChODOV11(t11) Then 'то, что ищем
                                                        'вместо колько проводов первоначального наименования добавляем количество проводов доп наименования          
                                                        If Первоначальная_База.DataGridView2(17, u1).Value.ToString.Contains(dopm) Then
                                                            If controlsipov = "" Then
                                                                ' The share divides by the number of prov names.
                                                                ' Quantity 3 with three names gives 1 for each.
                                                                controlsipov = controlsipov + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / vChODOV1.Length) + "*" + "шт."
                                                            Else
                                                                controlsipov = controlsipov + "*" + Первоначальная_База.DataGridView2(1, u1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, u1).Value + "*" + CStr(CInt(rez1(U * 3 + 2)) / vChODOV1.Length) + "*" + "шт."
                                                            End If
                                                            ' Setting t11 to the last index ends the candidate
                                                            ' loop, so the first candidate whose column 17
                                                            ' contains the name receives the share.
                                                            t11 = vChODOV11.Length - 1
                                                        End If
                                                        ' Only the first row with a candidate's key is
                                                        ' checked before moving on to the next candidate.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch
                                        End Try
                                    End If
                                Else
                                    If controlsipov = "" Then
                                        controlsipov = controlsipov + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / vChODOV1.Length) + "*" + "шт."
                                    Else
                                        controlsipov = controlsipov + "*" + rez1(U * 3 + 1) + "*" + CStr(CInt(rez1(U * 3 + 2)) / vChODOV1.Length) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If
                        'Суммируем одинаковые наименования и заменяем ими основное наименование
                        If controlsipov <> "" Then
                            Try
                                ' controlsipov is split again into groups starting at index 0,
                                ' since it has no leading element. Each later group with the same
                                ' name is summed into the first one and marked "-0" in all three
                                ' slots, so it is neither summed again nor written out.
                                ' "C*3*шт.*C*1*шт.*D*2*шт." becomes "C*4*шт.*D*2*шт.".
                                Dim rezsp() As String = controlsipov.Split("*")
                                For k1 = 0 To rezsp.Length / 3 - 1
                                    For k2 = 0 To rezsp.Length / 3 - 1
                                        If k1 <> k2 Then
                                            ' Units are not compared. The first group's unit
                                            ' decides how the summed value is formatted.
                                            If rezsp(k1 * 3) = rezsp(k2 * 3) And rezsp(k2 * 3) <> "-0" Then
                                                ' Piece counts are added rounded to ten decimals, so
                                                ' shares add up to the whole. Other units are added
                                                ' as numbers and written with two decimals, for
                                                ' example 1.5 + 2.25 gives "3.75".
                                                If rezsp(k1 * 3 + 2) = "шт." Then
                                                    rezsp(k1 * 3 + 1) = CStr(Math.Round(CDbl(rezsp(k1 * 3 + 1)) + CDbl(rezsp(k2 * 3 + 1)), 10))
                                                Else
                                                    rezsp(k1 * 3 + 1) = Format(CDbl(rezsp(k1 * 3 + 1)) + CDbl(rezsp(k2 * 3 + 1)), "0.00")
                                                End If
                                                rezsp(k2 * 3) = "-0"
                                                rezsp(k2 * 3 + 1) = "-0"
                                                rezsp(k2 * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                controlsipov = ""
                                ' The rebuild drops every "-0" slot. If the merge throws, for
                                ' example on a quantity CDbl cannot read, controlsipov keeps its
                                ' unmerged text.
                                For k3 = 0 To rezsp.Length - 1
                                    If rezsp(k3) <> "-0" Then
                                        controlsipov = controlsipov + rezsp(k3) + "*"
                                    End If
                                Next
                                If controlsipov.EndsWith("*") Then
                                    controlsipov = controlsipov.Remove(controlsipov.Length - 1, 1)
                                End If
                            Catch ex As Exception
                            End Try
                            ' The whole replacement list goes into the name slot, and the quantity
                            ' and unit slots become "&", which the rebuild below skips. The list's
                            ' own '*' separators then read as ordinary groups, so "B*4*шт." can
                            ' become "C*3*шт.*D*1*шт.".
                            rez1(U * 3 + 1) = controlsipov
                            rez1(U * 3 + 2) = "&"
                            rez1(U * 3 + 3) = "&"
                        End If
                        ' Only the first row with the item's key is processed, so a duplicate key
                        ' further down the grid never affects the result.
                        Exit For
                    End If

                Next
            Next
            'Очищаем строку от нулей

            specif = ""
            ' Rejoin with '*', skipping the "&" slots that replaced quantity and unit.
            For i = 0 To rez1.Length - 1
                If rez1(i) = "&" Then
                    Continue For
                End If
                If i = rez1.Length - 1 Then
                    specif = specif + rez1(i)
                Else
                    specif = specif + rez1(i) + "*"
                End If
            Next
            ' When the last slot is "&", the element before it was already followed by '*', and
            ' this removes that trailing separator.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If



            'Добавляем пустую строку
            If pustSTR <> "" Then
                ' The text kept from after '#' is re-appended only when non-empty, so "x#" comes
                ' back as "x".
                specif = specif + "#" + pustSTR
            End If
        Catch ex As Exception
            specif = specif0
            ' The method still returns normally after the message, with specif restored, so the
            ' caller cannot tell from the result alone that nothing was rewritten.
            MsgBox("Спецификация не обновлена: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
#End Region

End Class
