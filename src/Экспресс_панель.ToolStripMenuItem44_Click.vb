' Builds a Word table of poles for one or more lines named in Namelinii, separated by "^". For
' each line it first checks for repeated pole numbers. It then filters the DataGridView10 rows by
' number range and branch mode and groups them into the ves array. Strut additions are collected
' separately in ves2 and appended after that line's rows. Once all lines are read, a Word template
' is opened, its first table is refilled from ves, heading rows are merged across, and the result
' is saved where the user chooses. The label UP ends the handler, while SKIPLINE clears the grid
' and moves on to the next line.
Imports System.IO
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class Экспресс_панель
    Inherits Form

    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem44.Click
        Try
            ' An empty line selection stops the handler here, before any CAD or Word work starts.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo UP
            End If
            'ЗАЩИТА********************************************
            Dim da As Integer = 0
            ' FunCAD reports back through da, which is passed by reference; a value of 1 ends the
            ' handler at once, skipping even the final Form4.Close at the end.
            Call Form1.FunCAD(da, Form1.AcadApp, Form1.Activdoc)
            If da = 1 Then
                Exit Sub
            End If
            'ЗАЩИТА********************************************

            Dim otvet As Integer = MsgBox("Вы уверены, что хотите СОЗДАТЬ ведомость опор в Word???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Only the Yes answer goes on; every other result of the Yes/No/Cancel box jumps to
            ' UP.
            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then GoTo UP


            'начало*********************************************
            Call Form1.FunMASHTAB(Form1.Activdoc)
            'начало************************************************

            'ПОЛУЧИМ МАСШТАБ И МИН И МАКС НОМЕР ОПОР*********************

            Dim pos As Integer = 0
            ' The bounds start wide open, 0 to 100000000, so that if MINMAS leaves them as they
            ' are, every numbered pole passes the range test further down. MINMAS also sets pos,
            ' which decides whether the range test is applied at all.
            Dim massop1 As Double = 0
            Dim massop2 As Double = 100000000
            Call MINMAS(massop1, massop2, pos)

            ' A lower bound above the upper bound would let no row through. It is reported as an
            ' error and nothing is built.
            If massop1 > massop2 Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo UP
            End If


            'ПОЛУЧИМ МАСШТАБ И МИН И МАКС НОМЕР ОПОР*********************

            Dim proverkanatrassevsplain As Integer = 0
            Dim v3 As String = ""
            Dim massselect(2) As Double
            Dim mintrassa(2) As Double
            Dim mintx As Double = 1000000000
            Dim maxtx As Double = -100000000
            Dim minty As Double = 1000000000
            Dim maxty As Double = -100000000
            Try
                ' ves holds the output rows, and k counts how many are filled. Column 1 holds pole
                ' numbers, 2 a name, 3 a value from DataGridView3, and 4 the type key taken from
                ' the DISTANCE column. Column 5 holds the grid's column 8, 6 a count, 7 the line
                ' name, 8 and 9 parts of column 18, DISTANCE a value from DataGridView4, and 11
                ' and 12 the insulators. Room is 10001 rows; an index past that raises, and the
                ' outer Try swallows it, so no document is made.
                Dim ves(10000, 12) As String
                Dim k As Integer = 0

                ' ves2 gathers strut additions for the current line only, grouped by strut count
                ' and element name, with k2 as its row count. It is copied into ves and reset once
                ' the line is done.
                Dim ves2(10000, 12) As String
                Dim k2 As Integer = 0

                ' pro numbers the heading rows when the Word table is filled.
                Dim pro As Integer = 1

                Dim m As Integer

                ' Each name between "^" separators is handled as its own line. Example: "L1^L2"
                ' gives two passes, and their rows are all added to the same ves.
                Dim mas As String() = Namelinii.Split(New Char() {"^"c})
                For j As Integer = 0 To mas.Length - 1
                    Dim Proverkanaodinakovye As Integer = 0
                    Dim PROVERKASTR As String = ""
                    ' The rows read below from DataGridView10 are the ones present after this call
                    ' for the current line name.
                    Call MASSIVPAM(mas(j))


                    Try
                        ' For each row except the last, later rows are searched for the same
                        ' number in column 3. A match is added once, padded with spaces, so the
                        ' Contains check skips numbers already listed. Example: numbers 1, 2, 1,
                        ' 2, 1 give " 1  2 ". The padding also keeps " 1 " from matching inside "
                        ' 11 ".
                        For v As Integer = 0 To DataGridView10.RowCount - 2
                            If Not PROVERKASTR.Contains(" " + DataGridView10.Item(3, v).Value + " ") Then
                                For l As Integer = v + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, v).Value = DataGridView10.Item(3, l).Value Then
                                        PROVERKASTR = PROVERKASTR + " " + DataGridView10.Item(3, v).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If

                        Next

                        ' If there are repeats, the user may continue. Any answer but Yes skips
                        ' this line through SKIPLINE, and the other lines are still processed.
                        If PROVERKASTR <> "" Then
                            PROVERKASTR = "На трассе: " + mas(j) + "-одинаковые опоры №:" + PROVERKASTR
                            otvet = MsgBox(PROVERKASTR + vbCr + "Продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                                GoTo SKIPLINE
                            End If
                        End If

                    Catch ex As Exception

                    End Try


                    ' poisk stays 0 until the first row of this line is accepted. It is used both
                    ' to insert the line heading once and to detect a line with no accepted rows.
                    Dim poisk As Integer = 0

                    If DataGridView10.RowCount <> 0 Then
                        For i As Integer = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()

                            Dim zapis As Integer = 0
                            ' When pos is 1, only rows whose column 38 value lies between massop1
                            ' and massop2 inclusive are kept, and rows marked "-//-" in column 3
                            ' are dropped. With any other pos, every row starts as accepted.
                            If pos = 1 Then
                                If (DataGridView10.Item(3, i).Value <> "-//-") Then
                                    If massop1 <= (DataGridView10.Item(38, i).Value) And massop2 >= (DataGridView10.Item(38, i).Value) Then
                                        zapis = 1
                                    End If
                                End If

                            Else
                                zapis = 1
                            End If

                            ' The branch filter depends on the block type. Index 1 of
                            ' ToolStripComboBox6 drops branch rows and index 2 keeps only branch
                            ' rows. Any other index leaves the choice unchanged. This block type
                            ' marks a branch in column 6.
                            If DataGridView10.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If (DataGridView10.Item(6, i).Value = "Абонентское ответвление") Then
                                        zapis = 0
                                    End If

                                End If

                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If (DataGridView10.Item(6, i).Value <> "Абонентское ответвление") Then
                                        zapis = 0
                                    End If

                                End If
                            End If

                            ' This block type marks a branch by the text "Отв. №" in column 2
                            ' instead.
                            If DataGridView10.Item(0, i).Tag = "Блок_Опора_Нилед" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If (DataGridView10.Item(2, i).Value = "Отв. №") Then
                                        zapis = 0
                                    End If

                                End If

                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If (DataGridView10.Item(2, i).Value <> "Отв. №") Then
                                        zapis = 0
                                    End If

                                End If
                            End If

                            If zapis = 1 Then

                                'проверка
                                Dim rr, rr2 As Object
                                rr = Nothing
                                ' rr2 takes the object in column 17. It is indexed as a collection
                                ' whose items expose TextString: item 19 is the strut flag and
                                ' item 7 the strut description.
                                rr = DataGridView10.Item(1, i).Value
                                rr2 = DataGridView10.Item(17, i).Value
                                ' On the first accepted row of a line, a heading row is written
                                ' with the line name in column 2 and column 4 left empty. The
                                ' empty type key is what later makes it print as a numbered
                                ' heading, e.g. "1. L1".
                                If poisk = 0 Then

                                    ves(k, 1) = ""
                                    ves(k, 2) = mas(j)
                                    ves(k, 3) = CStr(DataGridView10.Item(8, i).Value)
                                    ves(k, 4) = ""
                                    ves(k, 5) = ""
                                    ves(k, 6) = ""
                                    ves(k, 7) = ""
                                    ves(k, 8) = ""
                                    k = k + 1


                                End If
                                If DataGridView10.Item(0, i).Tag = "Блок_Опора_Нилед" Then
                                    ' For this block type, a strut flag of "1" sends the pole to
                                    ' the strut list in ves2 instead of the main list.
                                    If rr2(19).TextString = "1" Then
                                        'интегрированные подкосы***********************************************************************
                                        Try
                                            Dim kolpodkosov As Integer = 0
                                            Dim tippodkosov As Integer = 0
                                            Dim z As String = ""
                                            ' The description is split on "*". With at least two
                                            ' parts, z becomes "part0 part1", and a third part
                                            ' gives the strut count. Example: "A*B*2" gives z "A
                                            ' B" and count 2. A non-numeric third part raises, and
                                            ' the Catch below drops the pole from the strut list.
                                            If rr2(7).TextString.ToString <> "" And rr2(7).TextString.ToString <> "0" Then
                                                Dim v As String = rr2(7).TextString.ToString


                                                Dim m2 As String() = v.Split(New Char() {"*"c})
                                                If m2.Length >= 2 Then
                                                    If m2.Length >= 3 Then tippodkosov = m2(2)
                                                    z = m2(0) + " " + m2(1)
                                                End If

                                            End If


                                            ' Poles with the same strut count and the same element
                                            ' name share one ves2 row. The number is added after a
                                            ' comma and the count in column 6 goes up by one.
                                            ' Example: poles 4 and 9 with "A*B*2" give "4, 9" with
                                            ' count 2.
                                            For index As Integer = 0 To k2 - 1
                                                If CDbl(ves2(index, 9)) = tippodkosov And ves2(index, 2) = z Then
                                                    ves2(index, 1) = ves2(index, 1) + ", " + DataGridView10.Item(3, i).Value
                                                    ves2(index, 6) = CDbl(ves2(index, 6)) + 1
                                                    kolpodkosov = 1
                                                    Exit For
                                                End If
                                            Next
                                            ' A new strut group keeps the pole's type key in
                                            ' column 4. It then looks up DataGridView4 by name
                                            ' plus " " plus column 11 to get the name for column
                                            ' 8. The DISTANCE column gets column 4 of that row,
                                            ' but only for "Железобетонные элементы" rows.
                                            If kolpodkosov = 0 Then
                                                ves2(k2, 1) = DataGridView10.Item(3, i).Value
                                                ves2(k2, 7) = mas(j)
                                                ves2(k2, 6) = "1"
                                                ves2(k2, 2) = z
                                                ves2(k2, 9) = CStr(tippodkosov)
                                                ves2(k2, 4) = DataGridView10.Item(DISTANCE, i).Value
                                                For ijk As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                    If (Первоначальная_База.DataGridView4.Item(1, ijk).Value + " " + Первоначальная_База.DataGridView4.Item(11, ijk).Value) = z Then
                                                        ves2(k2, 8) = CStr(Первоначальная_База.DataGridView4.Item(1, ijk).Value)
                                                        If Первоначальная_База.DataGridView4.Item(DISTANCE, ijk).Value = "Железобетонные элементы" Then
                                                            ves2(k2, DISTANCE) = CStr(Первоначальная_База.DataGridView4.Item(4, ijk).Value)
                                                        Else
                                                            ves2(k2, DISTANCE) = ""
                                                        End If


                                                        Exit For
                                                    End If
                                                Next
                                                k2 = k2 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' A flag of "0" or empty marks an ordinary pole. Rows whose
                                    ' column 6 is either of the two branch texts are left out of
                                    ' the list.
                                    If rr2(19).TextString = "0" Or rr2(19).TextString = "" Then
                                        If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                            Dim pr As Integer = 0
                                            ' An ordinary pole joins an existing row when the type
                                            ' key, line name and column 8 value all match. Its
                                            ' number is added after a comma and the count is
                                            ' raised by one. Example: poles 5 and 7 of the same
                                            ' type on line L1 become "5, 7" with count 2. Heading
                                            ' rows hold an empty type key, so poles with a
                                            ' non-empty key never merge into them.
                                            For l As Integer = 0 To k - 1
                                                If ves(l, 4) = DataGridView10.Item(DISTANCE, i).Value And ves(l, 7) = mas(j) And ves(l, 5) = DataGridView10.Item(8, i).Value Then
                                                    ves(l, 1) = ves(l, 1) + ", " + DataGridView10.Item(3, i).Value
                                                    ves(l, 6) = CDbl(ves(l, 6)) + 1
                                                    pr = 1
                                                    Exit For

                                                End If
                                            Next
                                            ' A new group starts with count "1". Its name and the
                                            ' value in column 3 come from the first DataGridView3
                                            ' row whose column 1 equals the pole's type key. If no
                                            ' row matches, both stay as they were.
                                            If pr = 0 Then
                                                ves(k, 1) = DataGridView10.Item(3, i).Value
                                                ves(k, 7) = mas(j)
                                                ves(k, 4) = DataGridView10.Item(DISTANCE, i).Value
                                                ves(k, 6) = "1"
                                                Try
                                                    ves(k, 5) = CStr(DataGridView10.Item(8, i).Value)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    For index As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                        If (Первоначальная_База.DataGridView3.Item(1, index).Value = DataGridView10.Item(DISTANCE, i).Value) Then
                                                            ves(k, 2) = CStr(Первоначальная_База.DataGridView3.Item(2, index).Value)
                                                            ves(k, 3) = CStr(Первоначальная_База.DataGridView3.Item(20, index).Value)
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try

                                                Try

                                                    Try
                                                        ' Column 18 is a "*"-separated string. Part 0 and
                                                        ' part 2 go to columns 8 and 9. From part 4 on,
                                                        ' every third part is an item key, and the part
                                                        ' after it is the value stored with that item.
                                                        If DataGridView10.Item(18, i).Value <> "" And DataGridView10.Item(18, i).Value <> "0" Then
                                                            Dim v As String = CStr(DataGridView10.Item(18, i).Value)
                                                            Dim m2 As String() = v.Split(New Char() {"*"c})
                                                            Try
                                                                ' Each key is matched against DataGridView2 column 1
                                                                ' plus " " plus the DISTANCE column. Only items
                                                                ' whose description has "изолятор" next to a space
                                                                ' are kept, and their names and values are joined
                                                                ' with "/". Example: keys K1 and K2 with values 3
                                                                ' and 6 give "N1/N2" and "3/6". An index past the
                                                                ' end raises, and this Try stops collecting further
                                                                ' items.
                                                                For ij As Integer = 4 To m2.Length - 1 Step 3
                                                                    For index As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                        If (Первоначальная_База.DataGridView2.Item(1, index).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, index).Value) = m2(ij) Then
                                                                            If Первоначальная_База.DataGridView2.Item(2, index).Value.ToString.ToLower.Contains(" изолятор") Or Первоначальная_База.DataGridView2.Item(2, index).Value.ToString.ToLower.Contains("изолятор ") Then
                                                                                If ves(k, 11) = "" Then

                                                                                    ves(k, 11) = Первоначальная_База.DataGridView2.Item(1, index).Value
                                                                                    ves(k, 12) = m2(ij + 1)
                                                                                Else
                                                                                    ves(k, 11) = ves(k, 11) + "/" + Первоначальная_База.DataGridView2.Item(1, index).Value
                                                                                    ves(k, 12) = ves(k, 12) + "/" + m2(ij + 1)
                                                                                End If

                                                                            End If
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                Next
                                                            Catch ex As Exception

                                                            End Try


                                                            ves(k, 8) = m2(0)
                                                            ves(k, 9) = m2(2)

                                                            For index As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                                ' This lookup joins the two parts without a space,
                                                                ' unlike the strut lookup, which inserts one. As
                                                                ' there, the DISTANCE column gets column 4 only for
                                                                ' "Железобетонные элементы" rows and is otherwise
                                                                ' set to empty.
                                                                If (Первоначальная_База.DataGridView4.Item(1, index).Value + Первоначальная_База.DataGridView4.Item(11, index).Value) = (m2(0) + m2(1)) Then
                                                                    If Первоначальная_База.DataGridView4.Item(DISTANCE, index).Value = "Железобетонные элементы" Then
                                                                        ves(k, DISTANCE) = CStr(Первоначальная_База.DataGridView4.Item(4, index).Value)
                                                                    Else
                                                                        ves(k, DISTANCE) = ""
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        End If
                                                    Catch ex As Exception

                                                    End Try


                                                Catch ex As Exception

                                                End Try
                                                ' k advances even if a lookup above failed, so the
                                                ' row is kept with whatever columns were filled.
                                                k = k + 1

                                            End If
                                        End If
                                    End If
                                End If

                                'Если подкос не НИЛЭД******************************************************
                                If DataGridView10.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    ' For this block type the strut flag is read from the tooltip
                                    ' of column 40, not from rr2. The strut description still
                                    ' comes from rr2 item 7.
                                    If DataGridView10.Item(40, i).ToolTipText = "1" Then

                                        Try
                                            Dim kolpodkosov As Integer = 0
                                            Dim tippodkosov As Integer = 0
                                            Dim z As String = ""
                                            If rr2(7).TextString.ToString <> "" And rr2(7).TextString.ToString <> "0" Then
                                                Dim v As String = rr2(7).TextString.ToString


                                                Dim m2 As String() = v.Split(New Char() {"*"c})
                                                If m2.Length >= 2 Then
                                                    If m2.Length >= 3 Then tippodkosov = m2(2)
                                                    z = m2(0) + " " + m2(1)
                                                End If

                                            End If


                                            For index As Integer = 0 To k2 - 1
                                                If CDbl(ves2(index, 9)) = tippodkosov And ves2(index, 2) = z Then
                                                    ' Here the pole number is followed by the tag of
                                                    ' column 2, so the same grouping shows numbers with
                                                    ' that suffix.
                                                    ves2(index, 1) = ves2(index, 1) + ", " + DataGridView10.Item(3, i).Value + DataGridView10.Item(2, i).Tag
                                                    ves2(index, 6) = CDbl(ves2(index, 6)) + 1
                                                    kolpodkosov = 1
                                                    Exit For
                                                End If
                                            Next
                                            If kolpodkosov = 0 Then
                                                ves2(k2, 1) = DataGridView10.Item(3, i).Value + DataGridView10.Item(2, i).Tag
                                                ves2(k2, 7) = mas(j)
                                                ves2(k2, 6) = "1"
                                                ves2(k2, 2) = z
                                                ves2(k2, 9) = CStr(tippodkosov)
                                                ves2(k2, 4) = DataGridView10.Item(DISTANCE, i).Value
                                                For ijk As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                    If (Первоначальная_База.DataGridView4.Item(1, ijk).Value + " " + Первоначальная_База.DataGridView4.Item(11, ijk).Value) = z Then
                                                        ves2(k2, 8) = CStr(Первоначальная_База.DataGridView4.Item(1, ijk).Value)
                                                        If Первоначальная_База.DataGridView4.Item(DISTANCE, ijk).Value = "Железобетонные элементы" Then
                                                            ves2(k2, DISTANCE) = CStr(Первоначальная_База.DataGridView4.Item(4, ijk).Value)
                                                        Else
                                                            ves2(k2, DISTANCE) = ""
                                                        End If


                                                        Exit For
                                                    End If
                                                Next
                                                k2 = k2 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                    ' An empty tooltip counts as "0". Only rows whose column 6
                                    ' reads "Основная трасса" are listed; other values of column 6
                                    ' are left out.
                                    If DataGridView10.Item(40, i).ToolTipText = "0" Or DataGridView10.Item(40, i).ToolTipText = "" Then


                                        If DataGridView10.Item(6, i).Value = "Основная трасса" Then
                                            Dim pr As Integer = 0
                                            For l As Integer = 0 To k - 1
                                                If ves(l, 4) = DataGridView10.Item(DISTANCE, i).Value And ves(l, 7) = mas(j) And ves(l, 5) = DataGridView10.Item(8, i).Value Then
                                                    ' Grouping uses the same three-part key as the other
                                                    ' block type, and the numbers carry the column 2 tag
                                                    ' suffix.
                                                    ves(l, 1) = ves(l, 1) + ", " + DataGridView10.Item(3, i).Value + DataGridView10.Item(2, i).Tag
                                                    ves(l, 6) = CDbl(ves(l, 6)) + 1
                                                    pr = 1
                                                    Exit For

                                                End If
                                            Next
                                            If pr = 0 Then
                                                ves(k, 1) = DataGridView10.Item(3, i).Value + DataGridView10.Item(2, i).Tag
                                                ves(k, 7) = mas(j)
                                                ves(k, 4) = DataGridView10.Item(DISTANCE, i).Value
                                                ves(k, 6) = "1"
                                                Try
                                                    ves(k, 5) = CStr(DataGridView10.Item(8, i).Value)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    For index As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                        If (Первоначальная_База.DataGridView3.Item(1, index).Value = DataGridView10.Item(DISTANCE, i).Value) Then
                                                            ves(k, 2) = CStr(Первоначальная_База.DataGridView3.Item(2, index).Value)
                                                            ves(k, 3) = CStr(Первоначальная_База.DataGridView3.Item(20, index).Value)
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try

                                                ' Items are parsed from column 18 the same way as
                                                ' for the other block type: part 0 and part 2, then
                                                ' insulator triples from part 4 on.
                                                Try

                                                    Try
                                                        If DataGridView10.Item(18, i).Value <> "" And DataGridView10.Item(18, i).Value <> "0" Then
                                                            Dim v As String = CStr(DataGridView10.Item(18, i).Value)
                                                            Dim m2 As String() = v.Split(New Char() {"*"c})
                                                            Try
                                                                For ij As Integer = 4 To m2.Length - 1 Step 3
                                                                    For index As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                        If (Первоначальная_База.DataGridView2.Item(1, index).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, index).Value) = m2(ij) Then
                                                                            If Первоначальная_База.DataGridView2.Item(2, index).Value.ToString.ToLower.Contains(" изолятор") Or Первоначальная_База.DataGridView2.Item(2, index).Value.ToString.ToLower.Contains("изолятор ") Then
                                                                                If ves(k, 11) = "" Then

                                                                                    ves(k, 11) = Первоначальная_База.DataGridView2.Item(1, index).Value
                                                                                    ves(k, 12) = m2(ij + 1)
                                                                                Else
                                                                                    ves(k, 11) = ves(k, 11) + "/" + Первоначальная_База.DataGridView2.Item(1, index).Value
                                                                                    ves(k, 12) = ves(k, 12) + "/" + m2(ij + 1)
                                                                                End If

                                                                            End If
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                Next
                                                            Catch ex As Exception

                                                            End Try


                                                            ves(k, 8) = m2(0)
                                                            ves(k, 9) = m2(2)

                                                            For index As Integer = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1
                                                                If (Первоначальная_База.DataGridView4.Item(1, index).Value + Первоначальная_База.DataGridView4.Item(11, index).Value) = (m2(0) + m2(1)) Then
                                                                    If Первоначальная_База.DataGridView4.Item(DISTANCE, index).Value = "Железобетонные элементы" Then
                                                                        ves(k, DISTANCE) = CStr(Первоначальная_База.DataGridView4.Item(4, index).Value)
                                                                    Else
                                                                        ves(k, DISTANCE) = ""
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next

                                                        End If
                                                    Catch ex As Exception

                                                    End Try


                                                Catch ex As Exception

                                                End Try
                                                ' k advances for each new group, even when only some
                                                ' of its columns were filled.
                                                k = k + 1

                                            End If


                                        End If
                                    End If
                                End If
                                ' Any row that passes the filters counts as found, even if none of
                                ' the branches above wrote it into ves or ves2.
                                poisk = 1

                            End If
                        Next
                    End If
                    ' A line with no accepted rows, including a line whose grid is empty, is
                    ' reported and skipped. It does not set the flag that allows the Word step.
                    If poisk = 0 Then
                        MsgBox("НЕ обнаружена линия: " + mas(j), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        GoTo SKIPLINE
                    End If

                    ' At least one line produced rows, so the document may be built once every
                    ' line is processed.
                    proverkanatrassevsplain = 1


                    'интегрированные подкосы***********************************************************************

                    If k2 <> 0 Then
                        ' The strut groups of this line are appended after its poles, under one
                        ' "Дооборудование существующих опор" row. Column 9 "1" or "2" picks the
                        ' wording; any other count leaves column 2 empty. Column 4 keeps the type
                        ' key, so these print as data rows. Column 5 is empty, so they cannot
                        ' merge with later pole rows.
                        For index As Integer = 0 To k2 - 1
                            If index = 0 Then
                                ves(k, 1) = "Дооборудование существующих опор"
                                k = k + 1
                            End If
                            ves(k, 1) = ves2(index, 1)
                            ves(k, 2) = ""
                            If ves2(index, 9) = "1" Then
                                ves(k, 2) = "Установка одного подкоса"
                            End If
                            If ves2(index, 9) = "2" Then
                                ves(k, 2) = "Установка двух подкосов"
                            End If
                            ves(k, 3) = "-"
                            ves(k, 4) = ves2(index, 4)
                            ves(k, 5) = ""
                            ves(k, 6) = ves2(index, 6)
                            ves(k, 7) = ""
                            ves(k, 8) = ves2(index, 8)
                            ves(k, 9) = ves2(index, 9)
                            ves(k, DISTANCE) = ves2(index, DISTANCE)

                            ves(k, 11) = "-"
                            ves(k, 12) = "-"
                            k = k + 1
                        Next
                        k2 = 0
                        ' ves2 is cleared so the next line's struts start a fresh list.
                        ReDim ves2(10000, 12)
                    End If
SKIPLINE:
                    ' The grid is emptied before the next line is loaded. The progress bar is then
                    ' run out to its maximum for this line.
                    DataGridView10.RowCount = 0
                    For w As Integer = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                Next

                Try


                    'пробую WORD*********************

                    If k > 0 And proverkanatrassevsplain = 1 Then
                        ' Word is reached through late binding. thisdoc is the application and
                        ' thiswd is the opened template.
                        Dim t, thisdoc, thiswd As Object
                        t = New Object
                        thisdoc = New Object
                        thiswd = New Object
                        Dim openword As Integer = 0
                        Try
                            ' The template is looked for first under Form1.put and then in the
                            ' Файлы folder beside the program. If neither exists, the handler
                            ' stops with a message.
                            If File.Exists(Form1.put + "Ведомость опор №3.docx") Then
                                Try
                                    ' A running Word is reused where possible. openword records
                                    ' that Word was started here, so it is quit on cancel only in
                                    ' that case.
                                    thisdoc = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    thisdoc = CreateObject("Word.Application", "")
                                    openword = 1
                                End Try

                                thiswd = thisdoc.Documents.Open(Form1.put + "Ведомость опор №3.docx")
                            Else
                                If File.Exists(Application.StartupPath + "\Файлы\Ведомость опор №3.docx") Then
                                    Try
                                        thisdoc = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        thisdoc = CreateObject("Word.Application", "")
                                        openword = 1
                                    End Try

                                    thiswd = thisdoc.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор №3.docx")
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo UP
                                End If

                            End If

                        Catch ex As Exception
                            ' Any failure to start Word or open the template ends the handler.
                            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo UP
                        End Try


                        For w As Integer = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Try
                            Form4.Close()
                        Catch ex As Exception

                        End Try
                        ' Word is kept hidden while the table is filled and shown again only after
                        ' save, failure or cancel.
                        thisdoc.Visible = False

                        SaveFileDialog1.FileName = "Ведомость опор"
                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*" 'программа задает формат выходного таблицы

                        ' Any result but OK closes the template without saving.
                        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                            Dim kol As Integer
                            kol = 3
                            t = thiswd.Tables(1)

                            'очищаем таблицу
                            '********************************************
                            Try
                                ' The old rows of the first table are removed before filling. ir
                                ' is set back to 1 after each delete, and a COM error ends the
                                ' clearing without a message.
                                t = thiswd.Tables(1)
                                'Строки
                                For ir = 1 To t.Rows.Count
                                    t.Rows(ir).Delete()
                                    ir = 1
                                Next
                            Catch ex As Exception

                            End Try


                            '********************************************

                            pro = 1

                            ' ves row i goes to table row i + 1. A row is added after each entry
                            ' except the last, so the table grows to k rows.
                            For i = 0 To k - 1
                                'запись 1 части***************************************************************************************
                                If (ves(i, 4) = "") Or (ves(i, 4) = Nothing) Or (ves(i, 1) = "Дооборудование существующих опор") Then
                                    If (ves(i, 1) = "Дооборудование существующих опор") Then
                                        t.Cell(i + 1, 1).Range.Text = ves(i, 1)
                                        pro = pro + 1

                                    Else
                                        t.Cell(i + 1, 1).Range.Text = CStr(pro) + ". " + ves(i, 2)
                                        pro = pro + 1
                                    End If
                                Else

                                    t.Cell(i + 1, 1).Range.Text = ves(i, 1)
                                    t.Cell(i + 1, 2).Range.Text = ves(i, 2)
                                    t.Cell(i + 1, 3).Range.Text = ves(i, 4)
                                    t.Cell(i + 1, 4).Range.Text = "шт."
                                    t.Cell(i + 1, 5).Range.Text = ves(i, 6)
                                    t.Cell(i + 1, 6).Range.Text = ves(i, 3)
                                    t.Cell(i + 1, 7).Range.Text = ves(i, 8)
                                    t.Cell(i + 1, 8).Range.Text = ves(i, 9)
                                    'Вес подкоса************************************************
                                    Try
                                        If ves(i, 9) <> "" And ves(i, DISTANCE) <> "" Then
                                            ' Cell 9 is the product of column 9 and the DISTANCE
                                            ' column, e.g. "2" and "150" give "300". If either is
                                            ' empty it is "0", and a non-numeric value leaves the
                                            ' cell as it was.
                                            t.Cell(i + 1, 9).Range.Text = CStr(CDbl(ves(i, 9)) * CDbl(ves(i, DISTANCE)))
                                        Else
                                            t.Cell(i + 1, 9).Range.Text = "0"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    'изоляторы**************************************************
                                    t.Cell(i + 1, DISTANCE).Range.Text = ves(i, 11)
                                    t.Cell(i + 1, 11).Range.Text = ves(i, 12)
                                End If

                                If i <> k - 1 Then
                                    t.Rows.Add()
                                End If
                            Next

                            Try
                                For i = 1 To t.Rows.Count
                                    ' An empty Word cell returns Chr(13) & Chr(7) as its text, so
                                    ' rows with nothing in cell 3, which are the headings, are
                                    ' merged from cell 1 to cell 11 into one wide cell.
                                    If (t.Cell(i, 3).Range.Text = Chr(13) & Chr(7)) Or (t.Cell(i, 3).Range.Text = "") Then

                                        t.Cell(i, 1).Merge(t.Cell(i, 11))
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Try
                                ' SHTAMPZapoln gets the document and 1 before saving. Its errors
                                ' are ignored so that the save still happens.
                                Form1.SHTAMPZapoln(thiswd, 1)
                            Catch ex As Exception

                            End Try
                            Try
                                ' A failed save shows Word with the unsaved document and reports
                                ' the error text.
                                thiswd.SaveAs(SaveFileDialog1.FileName)
                            Catch ex As Exception
                                thisdoc.Visible = True
                                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo UP
                            End Try


                            ' The saved document is brought forward and Word is made visible.
                            thiswd.Activate()
                            thisdoc.Visible = True

                            MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        Else

                            ' On cancel the template is closed, and Word is quit only if this
                            ' handler started it.
                            thiswd.Close()
                            thisdoc.Visible = True
                            If openword = 1 Then
                                thisdoc.Quit()
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

' Every early exit lands here. Errors inside the whole handler are swallowed without a message.
UP:
        Catch ex As Exception

        End Try
        Try
            ' Form4 is closed on every path that reaches the end, and errors from closing it are
            ' ignored.
            Form4.Close()
        Catch ex As Exception

        End Try

    End Sub

End Class
