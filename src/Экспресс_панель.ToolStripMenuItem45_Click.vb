' Builds a pole schedule drawing from one or more power lines and writes it into a table of a DWG
' template through the AutoCAD COM objects held by Form1. Each line name in Namelinii is passed to
' MASSIVPAM, then the rows of DataGridView10 are scanned for duplicate pole numbers, filtered by
' the number range from MINMAS and the branch mode in ToolStripComboBox6, and copied into the
' Object array mass, enriched from Первоначальная_База.DataGridView3. Once every line is done, the
' anchor column is turned into section lengths. The first table in the template's model space is
' then filled from mass, and the drawing is saved under a new name. The checks run in a fixed
' order: line chosen, FunCAD, confirmation, FunMASHTAB, then MINMAS. Form4's progress bar is
' stepped throughout, and Form4 is closed on every path that reaches the konec label.
Partial Public Class Экспресс_панель
    Inherits Form

#Region "Связка кнопка"

#Region "Меню СОЗДАТЬ"
    ''' <summary>
    ''' The konec label jumps to the end, where Form4 is closed, and ljkllkllk jumps to the per-line
    ''' cleanup. Most steps sit in their own empty Try/Catch, so a failing lookup or conversion just
    ''' leaves that cell of mass unset and processing goes on with the next step.
    ''' </summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click 'СОЗДАТЬ
        Try
            ' With no line chosen, the method jumps to konec rather than returning, so Form4 is
            ' still closed.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo konec
            End If

            Dim otvet10 As Integer = 0
            ' When FunCAD reports 1, the method leaves through Exit Sub, which skips the
            ' Form4.Close at the end of the method, unlike the GoTo konec exits.
            Call Form1.FunCAD(otvet10, Form1.AcadApp, Form1.Activdoc)
            If otvet10 = 1 Then
                Exit Sub
            End If

            Dim danet As String = "Вы уверены, что хотите СОЗДАТЬ ведомость опор в DWG???"
            Dim Style As MsgBoxStyle, Title As String, Response As MsgBoxResult
            Style = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            ' Only a Yes answer lets the build go on; No or Cancel ends at konec.
            Response = MsgBox(danet, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                GoTo konec
            End If

            ' FunMASHTAB is run on the active document before Form1.MASHTAB is read to scale span
            ' lengths further down.
            Call Form1.FunMASHTAB(Form1.Activdoc)
            Dim tipopory As Integer = 0
            Dim minm, maxm As Double
            minm = 0
            maxm = 100000000
            ' minm and maxm start as 0 and 100000000, and the values they hold after MINMAS
            ' returns, together with tipopory, drive the row filter below. A lower bound above the
            ' upper bound stops the build.
            Call MINMAS(minm, maxm, tipopory)
            If minm > maxm Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo konec
            End If

#Region "ПОИСК ОДИНАКОВЫХ ОПОР"
            ' ssstr becomes 1 once any line yields at least one accepted pole. The drawing is
            ' produced only when ssstr is 1 and schet is above 0.
            Dim ssstr As Integer = 0
            Dim mustr As String = ""
            Dim mas(2), mas2(2), minx, maxx, miny, maxy As Double
            minx = 1000000000
            maxx = -100000000
            miny = 1000000000
            maxy = -100000000
#End Region

            Try

#Region "создаем и заполняем массив"
                ' mass holds up to 10001 rows for all lines together, with DISTANCE columns.
                ' Columns 1 to 9 are used, so DISTANCE must be at least 10, and column 0 is never
                ' written. schet is always the index of the next free row.
                Dim mass(10000, DISTANCE - 1) As Object
                Dim schet As Integer = 0
#End Region

                ' Line names are separated by "^". Each name is processed in turn, and all of them
                ' append to the same mass and schet.
                Dim glstrname() As String = Namelinii.Split("^")
                Dim jhg As Integer
                For jhg = 0 To glstrname.Length - 1
                    ' gloooobalstr stays 0 until the first pole of this line is accepted, which
                    ' triggers a header row. oldstr collects duplicated pole numbers, each wrapped
                    ' in spaces.
                    Dim sshh As Integer = 0
                    Dim gloooobalstr As Integer = 0
                    Dim oldstr As String = ""

                    ' DataGridView10 is read only after MASSIVPAM has run for this line name, and
                    ' it is emptied again at ljkllkllk before the next name.
                    Call MASSIVPAM(glstrname(jhg))

#Region "ПОИСК ОДИНАКОВЫХ ОПОР******************************************************************************************************************************"
                    Try
                        ' Each row except the last is compared with every later row on column 3,
                        ' and the first match appends that number. The space-padded Contains check
                        ' keeps a number from being listed twice. For example, numbers 5, 7, 5, 5
                        ' give oldstr " 5 ": rows 2 and 3 are skipped because " 5 " is already
                        ' present.
                        For n_str_table As Integer = 0 To DataGridView10.RowCount - 2
                            If oldstr.Contains(CStr(" " + DataGridView10.Item(3, n_str_table).Value + " ")) = False Then
                                For nnn_str_table As Integer = n_str_table + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, n_str_table).Value = DataGridView10.Item(3, nnn_str_table).Value Then
                                        oldstr = CStr(oldstr + " " + DataGridView10.Item(3, n_str_table).Value + " ")
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' If duplicates were found, the user may decline. That skips only this
                        ' line's rows by jumping to ljkllkllk, and the loop goes on with the next
                        ' line. Any error in the scan is swallowed, and the rows are then
                        ' processed as if there were no duplicates.
                        If oldstr <> "" Then
                            oldstr = "На трассе: " + glstrname(jhg) + "-одинаковые опоры №:" + oldstr
                            danet = oldstr + vbCr + "Продолжить???"
                            Title = "Сообщение"
                            Response = MsgBox(danet, Style + MsgBoxStyle.Question + TopMostMsg, Title)
                            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                                GoTo ljkllkllk
                            End If
                        End If
                    Catch ex As Exception

                    End Try
#End Region

                    If DataGridView10.RowCount <> 0 Then
                        ' Each examined row advances Form4's progress bar one step.
                        For n_st As Integer = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()
                            Dim est As Integer = 0
                            ' est = 1 means the row goes into mass. With tipopory 1, rows whose
                            ' number is "-//-" are dropped, and column 38 must lie within
                            ' minm..maxm inclusive. Any other tipopory accepts every row before
                            ' the branch filter.
                            If tipopory = 1 Then
                                If DataGridView10.Item(3, n_st).Value <> "-//-" Then
                                    If minm <= DataGridView10.Item(38, n_st).Value And maxm >= DataGridView10.Item(38, n_st).Value Then est = 1
                                End If
                            Else
                                est = 1
                            End If

                            ' Branch filter. Combo index 1 drops branch poles, index 2 keeps only
                            ' branch poles, and any other index keeps all of them. For this block
                            ' type, a branch is marked by column 6 equal to "Абонентское
                            ' ответвление".
                            If DataGridView10.Item(0, n_st).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(6, n_st).Value = "Абонентское ответвление" Then est = 0
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(6, n_st).Value <> "Абонентское ответвление" Then est = 0
                                End If
                            End If

                            ' For this block type, a branch is marked instead by column 2 equal to
                            ' "Отв. №".
                            If DataGridView10.Item(0, n_st).Tag = "Блок_Опора_Нилед" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(2, n_st).Value = "Отв. №" Then est = 0
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(2, n_st).Value <> "Отв. №" Then est = 0
                                End If
                            End If

                            If est = 1 Then
                                Dim fghfgh As Object = Nothing
                                ' fghfgh keeps the column 1 value. Its first element's value,
                                ' divided by Form1.MASHTAB, becomes the span length: for example
                                ' 2500 with MASHTAB 100 gives 25, then formatted with the pattern
                                ' in Первоначальная.OKRUGLENIE.
                                fghfgh = DataGridView10.Item(1, n_st).Value
                                ' The first accepted pole of a line is preceded by a header row.
                                ' That row has the line name in column 2, column 8 of this pole in
                                ' column 3, and blanks elsewhere. Column 9 is left unset, so the
                                ' section pass below treats the header as neither anchor nor span.
                                If gloooobalstr = 0 Then
                                    mass(schet, 1) = ""
                                    mass(schet, 2) = glstrname(jhg)
                                    mass(schet, 3) = DataGridView10.Item(8, n_st).Value
                                    mass(schet, 4) = ""
                                    mass(schet, 5) = ""
                                    mass(schet, 6) = ""
                                    mass(schet, 7) = ""
                                    mass(schet, 8) = ""
                                    schet = schet + 1
                                End If
                                ' Column 1 is the pole number from column 3 joined with the Tag of
                                ' column 2. Column 4 is the value in column DISTANCE, which also
                                ' serves as the key into Первоначальная_База.DataGridView3 column
                                ' 1.
                                mass(schet, 1) = DataGridView10.Item(3, n_st).Value + DataGridView10.Item(2, n_st).Tag
                                mass(schet, 4) = DataGridView10.Item(DISTANCE, n_st).Value

                                If DataGridView10.Item(0, n_st).Tag = "Блок_Опора_Нилед" Then
                                    Try
                                        ' Column 3 is preset from column 8 and is overwritten if a
                                        ' base row matches below. "2. Только опора" poles get
                                        ' "--//--" instead of a length, which keeps them out of
                                        ' the section sums.
                                        mass(schet, 3) = DataGridView10.Item(8, n_st).Value
                                        If DataGridView10.Item(6, n_st).Value <> "2. Только опора" Then
                                            mass(schet, 6) = Format((CDbl(fghfgh(0).value) / Form1.MASHTAB), Первоначальная.OKRUGLENIE)
                                        Else
                                            mass(schet, 6) = "--//--"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' For non-branch poles, the first base row whose column 1
                                        ' equals this pole's key supplies the description from
                                        ' base column 2 and the value of base column 20. With no
                                        ' match, columns 2, 5, 8 and 9 stay unset for this row.
                                        If DataGridView10.Item(6, n_st).Value <> "3. Ответвление" And DataGridView10.Item(6, n_st).Value <> "6. Ответвление (без выноски провода)" Then
                                            For n_dvi As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(1, n_dvi).Value = DataGridView10.Item(DISTANCE, n_st).Value Then
                                                    mass(schet, 2) = Первоначальная_База.DataGridView3.Item(2, n_dvi).Value
                                                    mass(schet, 3) = Первоначальная_База.DataGridView3.Item(20, n_dvi).Value
                                                    Try
                                                        ' The stand count is the third "*"-separated part of
                                                        ' column 18, for example "x*y*2" gives "2". Fewer
                                                        ' than three parts, an empty value or "0" all give
                                                        ' "0".
                                                        If DataGridView10.Item(18, n_st).Value <> "" And DataGridView10.Item(18, n_st).Value <> "0" Then
                                                            Dim fngjhng() As String = DataGridView10.Item(18, n_st).Value.ToString.Split("*")
                                                            If fngjhng.Length > 2 Then
                                                                mass(schet, 5) = fngjhng(2)
                                                            Else
                                                                mass(schet, 5) = "0"
                                                            End If
                                                        Else
                                                            mass(schet, 5) = "0"
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        ' The first two "*" parts of column 18 are rejoined
                                                        ' and looked up among the "^"-separated entries of
                                                        ' base column 4. The entry at the same position in
                                                        ' base column 6 goes to column 8. For example, key
                                                        ' "a*b" with column 4 "a*c^a*b" and column 6 "p^q"
                                                        ' gives "q". A column 18 value with fewer than two
                                                        ' parts throws here, and column 8 stays unset.
                                                        Dim str() As String = DataGridView10.Item(18, n_st).Value.ToString.Split("*")
                                                        Dim str1() As String
                                                        Dim str2() As String
                                                        str1 = Первоначальная_База.DataGridView3.Item(4, n_dvi).Value.ToString.Split("^")
                                                        str2 = Первоначальная_База.DataGridView3.Item(6, n_dvi).Value.ToString.Split("^")
                                                        For g0 As Integer = 0 To str1.Length - 1
                                                            If str1(g0) = str(0) + "*" + str(1) Then
                                                                mass(schet, 8) = str2(g0)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try


                                                    Try
                                                        ' Column 9 marks an anchor pole with "1". Base
                                                        ' column 23 equal to "1" or "2" marks it. When
                                                        ' column 23 is DBNull or empty, the lower-cased base
                                                        ' description is checked for "анкер" or "концев"
                                                        ' instead. Any other value of column 23 leaves the
                                                        ' row unmarked.
                                                        mass(schet, 9) = ""
                                                        If Not Первоначальная_База.DataGridView3.Item(23, n_dvi).Value Is DBNull.Value Then
                                                            If Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "" Then
                                                                If Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("анкер") = True Or Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("концев") = True Then
                                                                    mass(schet, 9) = "1"
                                                                End If
                                                            Else
                                                                If Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "1" Or Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "2" Then
                                                                    mass(schet, 9) = "1"
                                                                End If
                                                            End If
                                                        Else
                                                            If Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("анкер") = True Or Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("концев") = True Then
                                                                mass(schet, 9) = "1"
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' Branch poles of this block type. An "Отв. №" pole takes
                                        ' its text from element DISTANCE of column 17, split on
                                        ' ";" into power-with-phase and line number. For example,
                                        ' "15 (1ф.№2);4" gives three lines: "Ответвление 1ф. (ф.
                                        ' B)", "Линия №4" and "P=15 кВт". If no phase marker
                                        ' matches, column 2 stays unset.
                                        If DataGridView10.Item(6, n_st).Value = "3. Ответвление" Or DataGridView10.Item(6, n_st).Value = "6. Ответвление (без выноски провода)" Then
                                            If DataGridView10.Item(2, n_st).Value = "Отв. №" Then 'АБОНЕНТСКИЙ БЛОК ЭКСПРЕСС 3. Ответвление
                                                Dim mkn As Object = Nothing
                                                mkn = DataGridView10.Item(17, n_st).Value
                                                Dim mkn2() As String = mkn(DISTANCE).TextString.ToString.Split(";")
                                                If mkn2(0).Contains("3ф.") Then
                                                    mass(schet, 2) = "Ответвление 3ф." + vbCrLf + "Линия №" + mkn2(1) + vbCrLf + "P=" + mkn2(0).Replace(" (3ф.)", "") + " кВт"
                                                Else
                                                    If mkn2(0).Contains("(1ф.№1)") Then mass(schet, 2) = "Ответвление 1ф. (ф. А)" + vbCrLf + "Линия №" + mkn2(1) + vbCrLf + "P=" + mkn2(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    If mkn2(0).Contains("(1ф.№2)") Then mass(schet, 2) = "Ответвление 1ф. (ф. B)" + vbCrLf + "Линия №" + mkn2(1) + vbCrLf + "P=" + mkn2(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    If mkn2(0).Contains("(1ф.№3)") Then mass(schet, 2) = "Ответвление 1ф. (ф. C)" + vbCrLf + "Линия №" + mkn2(1) + vbCrLf + "P=" + mkn2(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                End If
                                                ' "--//--" in columns 3, 4, 5 and 8 keeps branch
                                                ' rows out of the pole and stand totals. It also
                                                ' makes the second test of the section-sum condition
                                                ' fail.
                                                mass(schet, 3) = "--//--"
                                                mass(schet, 4) = "--//--"
                                                mass(schet, 5) = "--//--"
                                                mass(schet, 8) = "--//--"
                                            Else
                                                ' Other branch poles get a fixed description. Their
                                                ' span in column 6 still counts toward section sums
                                                ' through the first test of that condition.
                                                mass(schet, 2) = "Ответвление от опоры"
                                                mass(schet, 3) = "--//--"
                                                mass(schet, 4) = "--//--"
                                                mass(schet, 5) = "--//--"
                                                mass(schet, 8) = "--//--"
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If


                                ' For this block type, column 39 containing "только опора"
                                ' replaces the length with "--//--". The base lookup below is done
                                ' only for rows whose column 6 is "Основная трасса".
                                If DataGridView10.Item(0, n_st).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    Try
                                        If DataGridView10.Item(39, n_st).Value.ToString.Contains("только опора") = False Then
                                            mass(schet, 6) = Format((CDbl(fghfgh(0).value) / Form1.MASHTAB), Первоначальная.OKRUGLENIE)
                                        Else
                                            mass(schet, 6) = "--//--"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' This follows the same base lookup as the other block
                                        ' type: description, column 3, stand count, the column 8
                                        ' match and the anchor flag, with the first matching base
                                        ' row winning.
                                        If DataGridView10.Item(6, n_st).Value = "Основная трасса" Then
                                            For n_dvi As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(1, n_dvi).Value = DataGridView10.Item(DISTANCE, n_st).Value Then
                                                    mass(schet, 2) = Первоначальная_База.DataGridView3.Item(2, n_dvi).Value
                                                    mass(schet, 3) = Первоначальная_База.DataGridView3.Item(20, n_dvi).Value
                                                    Try
                                                        If DataGridView10.Item(18, n_st).Value <> "" And DataGridView10.Item(18, n_st).Value <> "0" Then
                                                            Dim fngjhng() As String = DataGridView10.Item(18, n_st).Value.ToString.Split("*")
                                                            If fngjhng.Length > 2 Then
                                                                mass(schet, 5) = fngjhng(2)
                                                            Else
                                                                mass(schet, 5) = "0"
                                                            End If
                                                        Else
                                                            mass(schet, 5) = "0"
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        Dim str() As String = DataGridView10.Item(18, n_st).Value.ToString.Split("*")
                                                        Dim str1() As String
                                                        Dim str2() As String
                                                        str1 = Первоначальная_База.DataGridView3.Item(4, n_dvi).Value.ToString.Split("^")
                                                        str2 = Первоначальная_База.DataGridView3.Item(6, n_dvi).Value.ToString.Split("^")
                                                        For g0 As Integer = 0 To str1.Length - 1
                                                            If str1(g0) = str(0) + "*" + str(1) Then
                                                                mass(schet, 8) = str2(g0)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try


                                                    Try
                                                        mass(schet, 9) = ""
                                                        If Not Первоначальная_База.DataGridView3.Item(23, n_dvi).Value Is DBNull.Value Then
                                                            If Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "" Then
                                                                If Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("анкер") = True Or Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("концев") = True Then
                                                                    mass(schet, 9) = "1"
                                                                End If
                                                            Else
                                                                If Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "1" Or Первоначальная_База.DataGridView3.Item(23, n_dvi).Value = "2" Then
                                                                    mass(schet, 9) = "1"
                                                                End If
                                                            End If
                                                        Else
                                                            If Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("анкер") = True Or Первоначальная_База.DataGridView3.Item(2, n_dvi).Value.ToLower.Contains("концев") = True Then
                                                                mass(schet, 9) = "1"
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' For every route other than the main one, an "Отв. №"
                                        ' pole reads its power, phase and line number from the Tag
                                        ' of column 40, split on ";". Other poles get the plain
                                        ' branch description.
                                        If DataGridView10.Item(6, n_st).Value <> "Основная трасса" Then
                                            If DataGridView10.Item(2, n_st).Value = "Отв. №" Then
                                                Dim str() As String = DataGridView10.Item(40, n_st).Tag.Split(";")
                                                If str(0).Contains("3ф.") Then
                                                    mass(schet, 2) = "Ответвление 3ф." + vbCrLf + "Линия №" + str(1) + vbCr + "P=" + str(0).Replace(" (3ф.)", "") + " кВт"
                                                Else
                                                    If str(0).Contains("(1ф.№1)") Then mass(schet, 2) = "Ответвление 1ф. (ф. А)" + vbCrLf + "Линия №" + str(1) + vbCrLf + "P=" + str(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    If str(0).Contains("(1ф.№2)") Then mass(schet, 2) = "Ответвление 1ф. (ф. B)" + vbCrLf + "Линия №" + str(1) + vbCrLf + "P=" + str(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    If str(0).Contains("(1ф.№3)") Then mass(schet, 2) = "Ответвление 1ф. (ф. C)" + vbCrLf + "Линия №" + str(1) + vbCrLf + "P=" + str(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                End If
                                                mass(schet, 3) = "--//--"
                                                mass(schet, 4) = "--//--"
                                                mass(schet, 5) = "--//--"
                                                mass(schet, 8) = "--//--"
                                            Else
                                                mass(schet, 2) = "Ответвление от опоры"
                                                mass(schet, 3) = "--//--"
                                                mass(schet, 4) = "--//--"
                                                mass(schet, 5) = "--//--"
                                                mass(schet, 8) = "--//--"
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If

                                ' Every accepted pole takes one row. Setting gloooobalstr to 1
                                ' stops further header rows for this line.
                                schet = schet + 1
                                gloooobalstr = 1
                            End If
                        Next
                    End If

                    ' A line with no accepted pole only gets a message, and its name appears
                    ' nowhere in mass.
                    If gloooobalstr = 0 Then
                        MsgBox("НЕ обнаружена линия: " + glstrname(jhg), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ssstr = 1
                    End If
' Reached both normally and when duplicates are declined. The grid is emptied for the next line,
' the bar takes 201 further steps (xz runs from 1 to 201), and is then forced to its maximum.
ljkllkllk:
                    DataGridView10.RowCount = 0
                    Dim xz As Integer = 0
                    Do
                        Form4.ProgressBar1.PerformStep()
                        xz += 1
                    Loop Until xz > 200
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next

                Try

                    ' Form4 is closed after all lines. Its second Close at the very end runs
                    ' inside its own Try/Catch.
                    Form4.Close()
                Catch ex As Exception

                End Try

                Dim AcadAppGL, docmnpGL As Object
                AcadAppGL = Nothing
                docmnpGL = Nothing

                Try

                    ' The pass runs over all rows of all lines in one walk, and header rows add no
                    ' length. sModel2GL2 accumulates qualifying spans since the last anchor, and
                    ' sModelGL2 is that anchor's row. Because a row's own span is added after the
                    ' anchor check, an anchor's span counts toward the section that starts at it.
                    ' A CDbl failure abandons the rest of the pass.
                    If schet > 0 And ssstr = 1 Then
                        Try
                            Dim sModelGL2 As Integer, sModel2GL2 As Double
                            sModelGL2 = 0
                            sModel2GL2 = 0

                            For ghj As Integer = 0 To schet - 1
                                ' At each anchor, the running sum is written into this anchor,
                                ' then merged into the previous one. Take anchors at rows 1, 3 and
                                ' 5 with spans 50, 40, 30, 20 and 10 on rows 1 to 5. Row 1 ends as
                                ' "90", row 3 as "90 - 50" (the sections before and after it), and
                                ' row 5 as "50". The sum after the last anchor is never written.
                                If mass(ghj, 9) = "1" Then
                                    mass(ghj, 9) = CStr(sModel2GL2)
                                    If mass(sModelGL2, 9) <> "" Then
                                        If mass(sModelGL2, 9) = "0" Then
                                            mass(sModelGL2, 9) = CStr(sModel2GL2)
                                        Else
                                            If sModel2GL2 <> 0 Then
                                                mass(sModelGL2, 9) = mass(sModelGL2, 9) + " - " + CStr(sModel2GL2)
                                            Else
                                                mass(sModelGL2, 9) = mass(sModelGL2, 9)
                                            End If
                                        End If
                                    Else
                                        ' The previous anchor is left blank if its row has no
                                        ' column 1 text, as with the header row 0 at the start.
                                        If sModel2GL2 <> 0 And mass(sModelGL2, 1) <> "" Then
                                            mass(sModelGL2, 9) = CStr(sModel2GL2)
                                        End If
                                    End If
                                    sModelGL2 = ghj
                                    sModel2GL2 = 0
                                End If
                                ' A span counts if its row is an "Ответвление от опоры" branch
                                ' with a length. It also counts if the row has a real length and
                                ' column 3 is not "--//--".
                                If (mass(ghj, 2) = "Ответвление от опоры" And mass(ghj, 6) <> "--//--") Or (mass(ghj, 6) <> "--//--" And mass(ghj, 6) <> "" And mass(ghj, 3) <> "--//--") Then
                                    sModel2GL2 = sModel2GL2 + CDbl(mass(ghj, 6))
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        SaveFileDialog1.FileName = "Ведомость опор"
                        SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                        ' An existing file name is refused, so the later SaveAs never replaces a
                        ' file.
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            If System.IO.File.Exists(SaveFileDialog1.FileName) = True Then
                                MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo konec
                            End If

                            otvet10 = 0
                            ' FunCADminus supplies the AutoCAD application object used for the new
                            ' document. A result of 1 aborts.
                            Call Form1.FunCADminus(otvet10, AcadAppGL)
                            If otvet10 = 1 Then
                                GoTo konec
                            End If


                            Try

                                ' The template is looked for in Form1.put first, then in the Файлы
                                ' folder under the application directory. It is opened read-only,
                                ' so it stays unchanged and the result is written with SaveAs.
                                If System.IO.File.Exists(Form1.put + "Ведомость опор.dwg") = True Then
                                    docmnpGL = AcadAppGL.Documents.Open(Form1.put + "Ведомость опор.dwg", True)
                                    AcadAppGL.Visible = True
                                Else
                                    If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор.dwg") = True Then
                                        docmnpGL = AcadAppGL.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор.dwg", True)
                                        AcadAppGL.Visible = True
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo konec
                                    End If
                                End If

                            Catch ex As Exception
                                MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo konec
                            End Try

                            Dim i As Integer = 3
                            ' spisokopor counts rows that carry a real key in column 4. spisokstek
                            ' sums the stand counts. Both are reported in the final message.
                            Dim spisokopor As Integer = 0
                            Dim spisokstek As Integer = 0

                            Try
                                Dim MS, Polyline As Object
                                MS = Nothing
                                Polyline = Nothing

                                MS = docmnpGL.ModelSpace

                                ' Only the first AcDbTable found in model space is filled, because
                                ' the loop exits right after it.
                                For i7 = 0 To MS.Count - 1
                                    Select Case MS.Item(i7).ObjectName
                                        Case "AcDbTable"

                                            Polyline = MS.Item(i7)

                                            Try
                                                ' Regeneration is held off while cells are written
                                                ' and restored after the loop, with a full
                                                ' recompute.
                                                Polyline.RegenerateTableSuppressed = True
                                            Catch ex As Exception

                                            End Try

                                            ' Data begins at table row 2. A row of height 8 is
                                            ' inserted before the last row whenever i15 + 2 would
                                            ' reach Rows. For example, a 3-row template with schet
                                            ' 4 grows to 6 rows, which is schet + 2.
                                            For i15 = 0 To schet - 1
                                                If i15 + 2 >= Polyline.Rows Then
                                                    Polyline.InsertRows(Polyline.Rows - 1, 8, 1)
                                                End If
                                            Next


                                            ' mass columns 1 to 6 go to table columns 0 to 5,
                                            ' column 9 to table column 6 and column 8 to table
                                            ' column 7. Cells left unset in mass are not written.
                                            For i5 = 0 To schet - 1
                                                If mass(i5, 1) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 0, mass(i5, 1))
                                                End If
                                                If mass(i5, 2) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 1, mass(i5, 2))
                                                End If
                                                If mass(i5, 3) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 2, mass(i5, 3))
                                                End If
                                                If mass(i5, 4) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 3, mass(i5, 4))
                                                End If
                                                ' Header rows hold "" and branch rows "--//--" in
                                                ' column 4, so neither is counted as a pole.
                                                If mass(i5, 4) <> "" And mass(i5, 4) <> "--//--" Then
                                                    spisokopor += 1
                                                End If
                                                ' A stand value that CInt cannot convert is skipped
                                                ' silently, without stopping the totals.
                                                If mass(i5, 5) <> "" And mass(i5, 5) <> "--//--" Then
                                                    Try
                                                        spisokstek += CInt(mass(i5, 5))
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                                If mass(i5, 5) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 4, mass(i5, 5))
                                                End If
                                                If mass(i5, 6) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 5, mass(i5, 6))
                                                End If
                                                If mass(i5, 9) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 6, mass(i5, 9))
                                                End If
                                                If mass(i5, 8) <> Nothing Then
                                                    Polyline.SetText(i5 + 2, 7, mass(i5, 8))
                                                End If

                                                i = i + 1
                                            Next
                                            Exit For
                                    End Select
                                Next

                                Try
                                    ' Regeneration is turned back on and the table block is
                                    ' rebuilt once, after all rows are written.
                                    Polyline.RegenerateTableSuppressed = False
                                    Polyline.RecomputeTableBlock(True)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try

                            Try
                                ' Form1.SHTAMPZapoln receives the opened document and 0 before
                                ' saving. Its failure does not stop the save.
                                Call Form1.SHTAMPZapoln(docmnpGL, 0)
                            Catch ex As Exception

                            End Try


                            ' The filled document is saved under the chosen name and left open.
                            ' The message shows the counts gathered while writing the table.
                            docmnpGL.SaveAs(SaveFileDialog1.FileName)
                            MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!" & vbCr & "Количество опор: " & CStr(spisokopor) & " шт." & vbCr & "Количество стоек: " & CStr(spisokstek) & " шт.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
' Every early exit through GoTo konec arrives here.
konec:
        Catch ex As Exception
        End Try
        Try
            ' Form4 is closed here on every path that reaches konec. An error is ignored if it was
            ' already closed after the line loop.
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
