' Builds a report in DataGridView23 that sets estimate positions against volumes from acts, one
' grid row per row of the two-dimensional array MASSIV. It can also add a yellow section heading
' row to DataGridView13. VIVKATEGORIA reads the form-level flags SORT2 and SORT3. When SORT2 =
' "1", only array rows whose column 10 equals razd are used; otherwise every row is taken. When
' SORT3 = "1", DataGridView23 is cleared first and the heading is added. Rows up to index 1000 are
' written in array order. Each later row triggers a scan that writes unwritten rows sharing a
' five-character code prefix with the row before it. Every written row gets "1" in column 7, and
' since MASSIV is passed ByRef the caller sees those marks afterwards.
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MASSIV is read as (row, column) with columns 0 to 12 and KOL rows, so KOL must not exceed
    ''' its first dimension. Column 0 is a code, 1 a name, 3 a volume text, 4 a value compared with
    ''' "0", 7 the written mark, 10 the section key and 11/12 caret-separated lists. MASSIV is
    ''' declared Object, so every index, comparison and Replace call on it is late-bound. A cell
    ''' that is not a string, or is Nothing where Replace or Length is called, throws.
    ''' </summary>
    Public Sub VIVKATEGORIA(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)
        '14-кат.,  |кат  на  созданный  объем  раб  20%
        Try
            ' SORT2 = "1" selects the section-filtered pass. Any other value runs the second
            ' branch, which ignores razd entirely.
            If SORT2 = "1" Then
                '--------cделаем отчет ло расхожд между фин позициями сметы и объемами из актов-------
                If SORT3 = "1" Then DataGridView23.Rows.Clear()
                ' With KOL = 0 nothing is written beyond the optional clear above.
                If KOL <> 0 Then
                    '-----найдем--------------------
                    If SORT3 = "1" Then
                        ' L becomes 1 only if the section has at least one row whose column 4 is
                        ' not "0", which is the test the main loop uses before writing a row
                        ' directly. The heading appears only then. For example, a section whose
                        ' rows all hold "0" in column 4 gets no heading.
                        Dim L As Integer = 0
                        For b = 0 To KOL - 1
                            If MASSIV(b, 10) = razd And MASSIV(b, 4) <> "0" Then
                                L = 1 : Exit For
                            End If
                        Next
                        If L = 1 Then
                            '------выводим вначале заголовок Раздела
                            Try
                                ' The heading row takes nomer in column 0 and text in column 1,
                                ' coloured yellow and centred. Cells 8 and 11 are set to DBNull
                                ' and cell 9 gets an empty Tag. Failures here are swallowed by the
                                ' inner Try, so the report rows below are still written.
                                DataGridView13.Rows.Add()
                                DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Value = text
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView13(8, DataGridView13.RowCount - 1).Value = System.DBNull.Value
                                DataGridView13(11, DataGridView13.RowCount - 1).Value = System.DBNull.Value
                                DataGridView13(9, DataGridView13.RowCount - 1).Tag = ""
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                    ' K13 is an array index, not a count of written rows. The split at 1000 below
                    ' therefore depends on where a row sits in MASSIV, whether or not earlier rows
                    ' were skipped.
                    For K13 = 0 To KOL - 1
                        If MASSIV(K13, 10) = razd Then
                            ' Indexes 0 to 1000, which is 1001 rows, take the direct path. Any
                            ' later index goes to the prefix scan in the Else part.
                            If K13 <= 1000 Then 'таск 2994284
                                ' Rows with "0" in column 4 are skipped and left unmarked in
                                ' column 7. The prefix scan for a later index past 1000 can
                                ' therefore still pick them up.
                                If MASSIV(K13, 4) <> "0" Then 'в сметах не бывает расхода = 0, строки с расход =0  - это доработки
                                    DataGridView23.Rows.Add()
                                    ' When the code in column 0 is empty, the name from column 1
                                    ' moves into grid column 1 and grid column 2 is left blank.
                                    ' Otherwise code and name fill grid columns 1 and 2.
                                    If MASSIV(K13, 0) <> "" Then
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 2) '---ед изм
                                    ' The unit text is rewritten with superscripts, so "12 м2"
                                    ' shows as "12 м²" and "5 м3" as "5 м³". Grid column 8 is
                                    ' never filled.
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 4) '---объем из сметы
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 5) '---расход
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 6) '---номер расхода
                                    ' This mark is what the prefix scan and the end-of-scan check
                                    ' test. It keeps a directly written row from being written a
                                    ' second time by that scan.
                                    MASSIV(K13, 7) = "1" '---отметка, что выведена эта строка отчета
                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 8) '-----расход ОИС
                                    ' Empty text and Nothing both give an empty cell, so grid
                                    ' column 10 never receives Nothing from this branch.
                                    If MASSIV(K13, 9) = "" Or MASSIV(K13, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 9) '---основание
                                    End If
                                    ' The formula text pairs the parts of columns 12 and 11 by
                                    ' position. For example, column 11 "A^B" with column 12 "5^3"
                                    ' gives " = 5 (A) + 3 (B)". Column 12 needs at least as many
                                    ' parts as column 11: extra parts are ignored, and fewer make
                                    ' arrayR(j) throw, which the outer Catch turns into an end of
                                    ' the method.
                                    If MASSIV(K13, 11) <> "" Then '-----расход Пересчет 
                                        Dim arrayC As String() = MASSIV(K13, 11).ToString().Split("^")
                                        Dim arrayR As String() = MASSIV(K13, 12).ToString().Split("^")
                                        Dim sumX As String = ""
                                        For j As Integer = 0 To arrayC.Length - 1
                                            If sumX = "" Then
                                                sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                            Else
                                                sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                            End If
                                        Next
                                        DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                    End If
                                End If
                            Else 'таск 2994284
                                ' Past index 1000, each K13 in the section rescans all KOL rows,
                                ' so the work grows with the square of the rows beyond the
                                ' threshold. K13 - 1 is at least 1000 here, so the reference row
                                ' always exists.
                                For rr = 0 To KOL - 1 'ищем по массиву - пропущена ли строка из более правого бюджета
                                    ' Unlike the direct path, this path has no test on column 4. A
                                    ' row holding "0" there is written if its prefix matches, and
                                    ' it can be any index, including one below K13.
                                    If MASSIV(rr, 7) <> "1" And MASSIV(rr, 10) = razd Then 'таск 2994284 - пропущена строка
                                        ' Rows past index 1000 are not written directly. Instead,
                                        ' every row of the section not yet marked in column 7 is written here if
                                        ' its code in column 0 starts with the same five
                                        ' characters as the code of the row before K13. Related
                                        ' rows therefore come out next to each other. Both codes
                                        ' must be longer than five characters, so codes of five
                                        ' characters or fewer never match.
                                        If MASSIV(K13 - 1, 0).Length > 5 And MASSIV(rr, 0).Length > 5 Then
                                            ' For example, a previous code "12.01.003" and a
                                            ' candidate "12.01.117" share "12.01", so the
                                            ' candidate is written. It is then marked, so later
                                            ' scans pass over it.
                                            If MASSIV(K13 - 1, 0).Substring(0, 5) = MASSIV(rr, 0).Substring(0, 5) Then
                                                ' The cells are filled exactly as in the direct path
                                                ' above, only from row rr instead of K13.
                                                DataGridView23.Rows.Add()
                                                If MASSIV(rr, 0) <> "" Then
                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 0)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 1)
                                                Else
                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 1)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 2) '---ед изм
                                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 4) '---объем из сметы
                                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 5) '---расход
                                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 6) '---номер расхода
                                                ' Marking here prevents the same row from being
                                                ' written again by the scan of the next index past
                                                ' 1000.
                                                MASSIV(rr, 7) = "1" '---отметка, что выведена эта строка отчета
                                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 8) '-----расход ОИС
                                                If MASSIV(rr, 9) = "" Or MASSIV(rr, 9) = Nothing Then
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 9) '---основание
                                                End If
                                                If MASSIV(rr, 11) <> "" Then '-----расход Пересчет 
                                                    ' The same positional pairing of the caret lists
                                                    ' applies here, with the same need for column 12 to
                                                    ' have enough parts.
                                                    Dim arrayC As String() = MASSIV(rr, 11).ToString().Split("^")
                                                    Dim arrayR As String() = MASSIV(rr, 12).ToString().Split("^")
                                                    Dim sumX As String = ""
                                                    For j As Integer = 0 To arrayC.Length - 1
                                                        If sumX = "" Then
                                                            sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                                        Else
                                                            sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                                        End If
                                                    Next
                                                    DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                                End If
                                            End If
                                        End If
                                    End If
                                    '--таск 2944720 ----если это последняя строка в цикле (для последнего числового акта) и все строки что были в 23 выведены - выведем строки в отчет которых небыло по в сметах (чтобы не было пропущенных строк)
                                    If rr = KOL - 1 And MASSIV(K13, 7) <> "1" Then 'rr = KOL - 1 - последняя строка & цикл закончен && строку не добавили раньше циклом по рр > когда это еще не была последняя строка в видимом массиве стр при просмотре старших бюджетов .. "
                                        ' This block is inside the rr loop but runs only when rr
                                        ' reaches KOL - 1, that is once per K13, after the scan
                                        ' has finished. Row K13 is written here only if neither
                                        ' the direct path nor any prefix scan marked it. This way
                                        ' no section row past index 1000 is left out, including
                                        ' rows whose code is five characters or shorter.
                                        DataGridView23.Rows.Add()
                                        If MASSIV(K13, 0) <> "" Then
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 0)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                        Else
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 2) '---ед изм
                                        DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                        DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 4) '---объем из сметы
                                        DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 5) '---расход
                                        DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 6) '---номер расхода
                                        ' Setting the mark here also keeps a later prefix scan
                                        ' from writing this row a second time.
                                        MASSIV(K13, 7) = "1" '---отметка, что выведена эта строка отчета
                                        DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 8) '-----расход ОИС
                                        If MASSIV(K13, 9) = "" Or MASSIV(K13, 9) = Nothing Then
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 9) '---основание
                                        End If
                                        ' Same formula build as in the direct path, taken from row
                                        ' K13.
                                        If MASSIV(K13, 11) <> "" Then '-----расход Пересчет 
                                            Dim arrayC As String() = MASSIV(K13, 11).ToString().Split("^")
                                            Dim arrayR As String() = MASSIV(K13, 12).ToString().Split("^")
                                            Dim sumX As String = ""
                                            For j As Integer = 0 To arrayC.Length - 1
                                                If sumX = "" Then
                                                    sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                                Else
                                                    sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                                End If
                                            Next
                                            DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Else
                ' алгоритм сравнения по номерам расходов
                If SORT3 = "1" Then DataGridView23.Rows.Clear()
                ' The second branch writes every array row with no test on column 10, so razd has
                ' no effect here.
                If KOL <> 0 Then
                    ' Here the heading is added whenever SORT3 = "1" and KOL is not zero, without
                    ' first checking that any row will be written. Cell 9's Tag is not set in this
                    ' branch.
                    If SORT3 = "1" Then
                        '------выводим вначале заголовок Раздела
                        Try
                            DataGridView13.Rows.Add()
                            DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView13(1, DataGridView13.Rows.Count - 1).Value = text
                            DataGridView13(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView13(8, DataGridView13.RowCount - 1).Value = System.DBNull.Value
                            DataGridView13(11, DataGridView13.RowCount - 1).Value = System.DBNull.Value
                        Catch ex As Exception
                        End Try

                    End If
                    ' The same split at index 1000 applies, counted over the whole array rather
                    ' than within one section.
                    For K13 = 0 To KOL - 1
                        If K13 <= 1000 Then '2994284
                            ' As in the first branch, rows with "0" in column 4 are skipped and
                            ' left unmarked, so the prefix scan can still write them later.
                            If MASSIV(K13, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(K13, 0) <> "" Then
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 0)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                Else
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 2) '---ед изм
                                ' The same м2/м3 superscript replacement as above. Column 3 must
                                ' hold a string.
                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 4) '---объем из сметы
                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 5) '---расход
                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 6) '---номер расхода
                                ' The mark keeps the prefix scan below from repeating this row.
                                MASSIV(K13, 7) = "1" '---отметка, что выведена эта строка отчета
                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 8) '-----расход ОИС
                                If MASSIV(K13, 9) = "" Or MASSIV(K13, 9) = Nothing Then
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 9) '---основание
                                End If
                                ' Column 12 must split into at least as many parts as column 11,
                                ' or the outer Catch ends the method.
                                If MASSIV(K13, 11) <> "" Then '-----расход Пересчет 
                                    Dim arrayC As String() = MASSIV(K13, 11).ToString().Split("^")
                                    Dim arrayR As String() = MASSIV(K13, 12).ToString().Split("^")
                                    Dim sumX As String = ""
                                    For j As Integer = 0 To arrayC.Length - 1
                                        If sumX = "" Then
                                            sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                        Else
                                            sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                        End If
                                    Next
                                    DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                End If
                            End If
                        Else
                            ' Without a section filter, this scan can write unmarked rows from
                            ' anywhere in the array whose code shares the five-character prefix of
                            ' row K13 - 1.
                            For rr = 0 To KOL - 1 'таск 2994284
                                If MASSIV(rr, 7) <> "1" Then 'таск 2994284
                                    ' Both codes must be longer than five characters before
                                    ' Substring(0, 5) is used, so short codes are never matched by
                                    ' prefix.
                                    If MASSIV(K13 - 1, 0).Length > 5 And MASSIV(rr, 0).Length > 5 Then
                                        If MASSIV(K13 - 1, 0).Substring(0, 5) = MASSIV(rr, 0).Substring(0, 5) Then
                                            ' Cells are filled from row rr in the same layout as
                                            ' the direct path.
                                            DataGridView23.Rows.Add()
                                            If MASSIV(rr, 0) <> "" Then
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 0)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 1)
                                            Else
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 1)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 2) '---ед изм
                                            DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                            DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 4) '---объем из сметы
                                            DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 5) '---расход
                                            DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 6) '---номер расхода
                                            ' The mark stops the scans of later indexes from
                                            ' writing this row again.
                                            MASSIV(rr, 7) = "1" '---отметка, что выведена эта строка отчета
                                            DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 8) '-----расход ОИС
                                            If MASSIV(rr, 9) = "" Or MASSIV(rr, 9) = Nothing Then
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(rr, 9) '---основание
                                            End If
                                            If MASSIV(rr, 11) <> "" Then '-----расход Пересчет 
                                                ' Same positional pairing of the caret lists as in
                                                ' the other branches.
                                                Dim arrayC As String() = MASSIV(rr, 11).ToString().Split("^")
                                                Dim arrayR As String() = MASSIV(rr, 12).ToString().Split("^")
                                                Dim sumX As String = ""
                                                For j As Integer = 0 To arrayC.Length - 1
                                                    If sumX = "" Then
                                                        sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                                    Else
                                                        sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                                    End If
                                                Next
                                                DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                            End If
                                        End If
                                    End If
                                End If
                                '--таск 2944720 ----если это последняя строка в цикле (для последнего числового акта) и все строки что были в 23 выведены - выведем строки в отчет которых небыло по в сметах (чтобы не было пропущенных строк)
                                If rr = KOL - 1 And MASSIV(K13, 7) <> "1" Then 'rr = KOL - 1 - последняя строка & цикл закончен && строку не добавили раньше циклом по рр > когда это еще не была последняя строка в видимом массиве стр при просмотре старших бюджетов .. "
                                    ' Runs once per K13 when the scan reaches its last index. Row
                                    ' K13 is written only if it is still unmarked, so every row
                                    ' past index 1000 reaches the grid exactly once.
                                    DataGridView23.Rows.Add()
                                    If MASSIV(K13, 0) <> "" Then
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 2) '---ед изм
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 3).Replace("м2", "м²").Replace("м3", "м³") '---объем из контракта
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 4) '---объем из сметы
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 5) '---расход
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 6) '---номер расхода
                                    ' After this mark, the scans that follow for later indexes
                                    ' skip this row.
                                    MASSIV(K13, 7) = "1" '---отметка, что выведена эта строка отчета
                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 8) '-----расход ОИС
                                    If MASSIV(K13, 9) = "" Or MASSIV(K13, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(K13, 9) '---основание
                                    End If
                                    ' Same formula build from row K13 as elsewhere; with no caret
                                    ' list in column 11, grid column 13 stays empty.
                                    If MASSIV(K13, 11) <> "" Then '-----расход Пересчет 
                                        Dim arrayC As String() = MASSIV(K13, 11).ToString().Split("^")
                                        Dim arrayR As String() = MASSIV(K13, 12).ToString().Split("^")
                                        Dim sumX As String = ""
                                        For j As Integer = 0 To arrayC.Length - 1
                                            If sumX = "" Then
                                                sumX = " = " + arrayR(j) + " (" + arrayC(j) + ")"
                                            Else
                                                sumX = sumX + " + " + arrayR(j) + " (" + arrayC(j) + ")"
                                            End If
                                        Next
                                        DataGridView23(13, DataGridView23.RowCount - 1).Value = sumX '---расчет
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
