' Builds a Word table listing the poles of one or more lines. Namelinii holds line names joined by
' "^". For each name, MASSIVPAM is called and DataGridView10 is read. Duplicate pole numbers are
' reported, and each qualifying pole row becomes a row of the Ved array. Fittings are classified
' as luminaire, embedded part or bracket through Первоначальная_База.DataGridView2 and cached in
' nam for the whole run. When every line is done, a Word template is opened, its first table is
' cleared and refilled from Ved, the stamp is filled, and the result is saved where the user
' chooses. p3, b1 and vstavka carry the row count, cache size and "something was found" flag
' across lines, and DataGridView10 is emptied after each line.
Imports System
Imports System.IO
Imports System.Math
Imports System.Data.Odbc
Imports System.Data.SqlServerCe
Imports System.Management

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu handler that runs the whole build. Leaving through Exit Try on a refusal or an error
    ''' still reaches the Form4.Close at the end. The Exit Sub after the FunCAD check skips it.
    ''' </summary>
    Private Sub ToolStripMenuItem69_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem69.Click
        Try
            ' An empty selection stops at once. Exit Try leaves the outer block and only the final
            ' Form4.Close runs.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If
            ' After the call, zkl1 = 1 is taken as the signal to stop before anything is asked or
            ' built.
            Dim zkl1 As Integer = 0
            ' FunCAD gets the flag and Form1's AutoCAD application and active document objects.
            Form1.FunCAD(zkl1, Form1.AcadApp, Form1.Activdoc)
            ' Exit Sub here bypasses the outer Try, so Form4 is not closed on this path.
            If zkl1 = 1 Then Exit Sub
            Dim mes1, title As String
            Dim style As MsgBoxStyle, response As MsgBoxResult
            mes1 = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость опор в Word???"
            title = "Сообщение"
            style = MsgBoxStyle.YesNoCancel
            ' TopMostMsg is added to the style flags, so the question is raised above other
            ' windows.
            response = MsgBox(mes1, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only a Yes answer continues. Every other result leaves the outer Try.
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                Exit Try
            End If
            '---------------Определение переменных для вставки общих блоков в ведомость
            Dim slid As Integer = 0
            ' MIN and MAX start as a wide range. MINMAS receives them with slid and may narrow
            ' them. The later filter treats slid = 1 as "limit poles to this range".
            Dim MIN As Double = 0
            ' With slid left at 0, the range is never consulted and every pole row qualifies.
            Dim MAX As Double = 100000000
            '-----------------Проверяем установку пикетов на линии
            MINMAS(MIN, MAX, slid)
            ' A lower bound above the upper bound after MINMAS means the pole numbers set on the
            ' line are inconsistent, so nothing is built.
            If MIN > MAX Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            '---------------Оприделение размеров чертежа
            Dim max1(2), min1(2) As Double
            ' vstavka becomes 1 once any line yields at least one pole row. Word is only opened
            ' when it is 1 and p3 > 0.
            Dim vstavka As Integer = 0
            Dim xmin As Double = 1000000000
            Dim ymin As Double = -100000000
            Dim xmax As Double = 1000000000
            Dim ymax As Double = -100000000
            ' Cache of fitting keys shared by all lines and poles of this run. Column 0 is the
            ' key, column 1 is "Светильник", "Закладная", "Кронштейн" or "" when the base had no
            ' match. Keys with "" are still cached, so a key is searched in DataGridView2 at most
            ' once. The array holds up to 2001 keys.
            Dim nam(2000, 1) As String
            ' b1 is the number of filled entries in nam and the index of the next free slot.
            Dim b1 As Integer = 0
            Try
                '-------------------------------------------------------------Ведомость опор-------------------------------------------------------------------------------
                Dim Ved(10000, 11) As Object
                ' p3 counts filled Ved rows over all lines, headers included. It is the next row
                ' to write.
                Dim p3 As Integer = 0
                ' Example: "Л1^Л2" gives two passes, one per line name.
                Dim MASSIVLINii() As String = Namelinii.Split(CType("^", Char))
                For l18 As Integer = 0 To MASSIVLINii.Length - 1
                    ' REG2 stays 0 until the first pole of this line is written. It decides both
                    ' the header row and the "line not found" message.
                    Dim REG2 As Integer = 0
                    '---------------------Проверяем указатели на стойки одной опоры
                    Dim SCETCHIK As String = ""
                    Dim secd As Integer = 0
                    Dim NAMEREG As String = ""
                    ' Called with the current line name before DataGridView10 is read for that
                    ' line.
                    MASSIVPAM(MASSIVLINii(l18))
                    Try
                        ' Pairwise scan of column 3 (pole number). The outer index stops one short
                        ' of the last row because the inner loop always compares with later rows.
                        ' A number already recorded is skipped, so each duplicate appears once.
                        ' Example: numbers 1, 2, 1, 1 give " 1 ".
                        For i4 As Integer = 0 To DataGridView10.RowCount - 2
                            ' Cell values are concatenated late-bound, so an empty cell can raise
                            ' an error. The Catch below then drops the duplicate check for this
                            ' line without stopping the run.
                            If Not SCETCHIK.Contains(" " + DataGridView10.Item(3, i4).Value + " ") Then
                                For j4 As Integer = i4 + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, i4).Value = DataGridView10.Item(3, j4).Value Then
                                        SCETCHIK = SCETCHIK + " " + DataGridView10.Item(3, i4).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' With duplicates found, the user chooses whether to include this line
                        ' anyway.
                        If SCETCHIK <> "" Then
                            SCETCHIK = "На трассе: " + MASSIVLINii(l18) + "-одинаковые опоры №:" + SCETCHIK
                            mes1 = SCETCHIK + vbCr + "Продолжить???"
                            title = "Сообщение"
                            style = MsgBoxStyle.YesNoCancel
                            response = MsgBox(mes1, style + MsgBoxStyle.Question + TopMostMsg, title)
                            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                                ' Jumps past this line's rows to the cleanup label. No pole rows
                                ' and no "not found" message are produced for it, and the grid is
                                ' still emptied.
                                GoTo metka1
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' With an empty grid no rows are added, REG2 stays 0, and the "not found"
                    ' message is shown for this line.
                    If DataGridView10.RowCount <> 0 Then
                        ' Each grid row advances the progress bar on Form4 by one step, whether or
                        ' not it is used.
                        For i1 As Integer = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()
                            ' flag1 marks whether this row passes the pole-range filter.
                            Dim flag1 As Integer = 0
                            '-----------------------------Проверка установки пикетов
                            If slid = 1 Then
                                If DataGridView10.Item(3, i1).Value <> "-//-" Then
                                    If ((MIN <= DataGridView10.Item(38, i1).Value) And (MAX >= DataGridView10.Item(38, i1).Value)) Then
                                        flag1 = 1
                                    End If
                                End If
                            Else
                                flag1 = 1
                            End If
                            ' Rows that pass are then split by block kind, which is held in the
                            ' Tag of column 0. Only the two kinds below produce rows, and a row
                            ' can match at most one of them.
                            If flag1 = 1 Then
                                '---------------------------Запись реальных опор
                                If DataGridView10.Item(0, i1).Tag = "Блок_Опора_Нилед" Then
                                    If DataGridView10.Item(6, i1).Value <> "3. Ответвление" And DataGridView10.Item(6, i1).Value <> "6. Ответвление (без выноски провода)" Then
                                        Dim blokc_atr_i1_0 As Object = Nothing
                                        ' Column 1 holds an indexable object. Its element 0 has a
                                        ' value that is converted with CDbl and scaled into Ved
                                        ' column 5.
                                        blokc_atr_i1_0 = DataGridView10.Item(1, i1).Value
                                        ' Before the first pole of a line, a header row is written
                                        ' with only the line name. Every column is set to "" so
                                        ' Word gets empty cells, and the later merge step
                                        ' recognises the row by its empty column 4.
                                        If REG2 = 0 Then
                                            Ved(p3, 1) = ""
                                            Ved(p3, 2) = MASSIVLINii(l18)
                                            Ved(p3, 3) = ""
                                            Ved(p3, 4) = ""
                                            Ved(p3, 5) = ""
                                            Ved(p3, 6) = ""
                                            Ved(p3, 7) = ""
                                            Ved(p3, 8) = ""
                                            Ved(p3, 9) = ""
                                            Ved(p3, 10) = ""
                                            Ved(p3, 11) = ""
                                            p3 = p3 + 1
                                        End If
                                        Dim blokc_atr_i1_11 As Object
                                        ' Column 11 holds an indexable value. Element 1 goes to
                                        ' Ved column 2 and element 0 to Ved column 3, both
                                        ' formatted with the pattern in Первоначальная.OKRUGLENIE.
                                        blokc_atr_i1_11 = DataGridView10.Item(11, i1).Value
                                        ' The pole number is joined with the text in the Tag of
                                        ' column 2.
                                        Ved(p3, 1) = DataGridView10.Item(3, i1).Value + DataGridView10.Item(2, i1).Tag
                                        Ved(p3, 2) = Format(blokc_atr_i1_11(1), Первоначальная.OKRUGLENIE)
                                        Ved(p3, 3) = Format(blokc_atr_i1_11(0), Первоначальная.OKRUGLENIE)
                                        Ved(p3, 4) = ""

                                        Try
                                            ' Column 18 is a "*"-separated string. Its first field
                                            ' is shown when there are at least two fields, and
                                            ' "--//--" is shown when the cell is empty, "0" or has
                                            ' no "*". Example: "Т1*x*y" gives "Т1", and "Т1" alone
                                            ' gives "--//--".
                                            If DataGridView10.Item(18, i1).Value <> "" And DataGridView10.Item(18, i1).Value <> "0" Then
                                                Dim MASSIV_Ei1_18() As String = DataGridView10.Item(18, i1).Value.ToString.Split(CType("*", Char))
                                                If MASSIV_Ei1_18.Length > 1 Then Ved(p3, 4) = MASSIV_Ei1_18(0) Else Ved(p3, 4) = "--//--"
                                            Else
                                                Ved(p3, 4) = "--//--"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' Element 0 of the column 1 object is divided by
                                            ' Form1.MASHTAB. Example: 2500 with MASHTAB 100 gives
                                            ' 25 before formatting. Rows of kind "2. Только опора"
                                            ' get "--//--". A failed conversion is ignored and
                                            ' leaves the cell as it was.
                                            If DataGridView10.Item(6, i1).Value <> "2. Только опора" Then
                                                Ved(p3, 5) = Format(CDbl(blokc_atr_i1_0(0).value) / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                            Else
                                                Ved(p3, 5) = "--//--"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The fitting columns are cleared before accumulation,
                                        ' because luminaires are appended and an empty cell means
                                        ' "no luminaire yet". Column 10 is cleared further down,
                                        ' before the phase is read.
                                        Ved(p3, 6) = ""
                                        Ved(p3, 7) = ""
                                        Ved(p3, 8) = ""
                                        Ved(p3, 9) = ""
                                        Ved(p3, 11) = ""
                                        ' Fittings come from three places in turn: column 18, the
                                        ' Value of column 21 and the Tag of column 21. An
                                        ' exception anywhere inside this outer Try skips whatever
                                        ' remains of it.
                                        Try
                                            If DataGridView10.Item(18, i1).Value <> "" And DataGridView10.Item(18, i1).Value <> "0" Then
                                                Dim BLK As String = DataGridView10.Item(18, i1).Value
                                                Dim MASSIVDE As String() = BLK.Split(CType("*", Char))
                                                ' In column 18 the fitting keys sit at fields 4, 7,
                                                ' 10 and so on, and the field after each key is the
                                                ' text stored next to a luminaire. Example: ten
                                                ' fields give keys at 4 and 7, with 5 and 8 as their
                                                ' following fields.
                                                For i45 As Integer = 4 To MASSIVDE.Length - 1 Step 3
                                                    Dim kl As Integer = 0
                                                    ' Known keys reuse the cached category. Luminaires
                                                    ' are stacked with vbCr so several can share one
                                                    ' cell. An embedded part or bracket overwrites, so
                                                    ' the last one found on the pole is shown.
                                                    For j45 As Integer = 0 To b1 - 1
                                                        If nam(j45, 0) = MASSIVDE(i45) Then
                                                            If nam(j45, 1) = "Светильник" Then
                                                                If Ved(p3, 6) = "" Then
                                                                    Ved(p3, 6) = nam(j45, 0)
                                                                    Ved(p3, 7) = MASSIVDE(i45 + 1)
                                                                Else
                                                                    Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(j45, 0)
                                                                    Ved(p3, 7) = Ved(p3, 7) + vbCr + MASSIVDE(i45 + 1)
                                                                End If
                                                            End If
                                                            If nam(j45, 1) = "Закладная" Then
                                                                Ved(p3, 8) = nam(j45, 0)
                                                            End If
                                                            If nam(j45, 1) = "Кронштейн" Then
                                                                Ved(p3, 9) = nam(j45, 0)
                                                            End If
                                                            ' kl = 1 records a cache hit, so the base search
                                                            ' below is skipped for this key.
                                                            kl = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' New key: it is cached first with an empty
                                                    ' category. The key is then matched against
                                                    ' DataGridView2 rows, where column 1 + " " + column
                                                    ' 10 must equal it exactly, and the first matching
                                                    ' row decides the category.
                                                    If kl = 0 Then
                                                        nam(b1, 0) = MASSIVDE(i45)
                                                        nam(b1, 1) = ""
                                                        ' Category comes from lowercase substrings of column
                                                        ' 2 of that base row. Every matching check fills its
                                                        ' Ved column, but when a description matches more
                                                        ' than one, nam keeps the last assignment:
                                                        ' "кронштейн" wins over "закладн", which wins over
                                                        ' "светиль".
                                                        For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = MASSIVDE(i45) Then
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                    nam(b1, 1) = "Светильник"
                                                                    If Ved(p3, 6) = "" Then
                                                                        Ved(p3, 6) = nam(b1, 0)
                                                                        Ved(p3, 7) = MASSIVDE(i45 + 1)
                                                                    Else
                                                                        Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                        Ved(p3, 7) = Ved(p3, 7) + vbCr + MASSIVDE(i45 + 1)
                                                                    End If
                                                                End If
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                    nam(b1, 1) = "Закладная"
                                                                    Ved(p3, 8) = nam(b1, 0)
                                                                End If
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                    nam(b1, 1) = "Кронштейн"
                                                                    Ved(p3, 9) = nam(b1, 0)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' The slot is used even when no base row matched.
                                                        ' The key then stays with an empty category and
                                                        ' later contributes nothing.
                                                        b1 = b1 + 1
                                                    End If
                                                Next
                                            End If
                                            '------------------------------------------------Заполняем по стойкам--------------------------------------------------------
                                            Try
                                                ' Column 21 holds stand entries joined by "^", each
                                                ' split on "*". Any "1]" anywhere in the text marks
                                                ' the pole "+", otherwise "-". An empty cell or "0"
                                                ' leaves column 11 as "".
                                                If DataGridView10.Item(21, i1).Value <> "" And DataGridView10.Item(21, i1).Value <> "0" Then
                                                    Dim blck() As String = DataGridView10.Item(21, i1).Value.Split("^")
                                                    If DataGridView10.Item(21, i1).Value.ToString.Contains("1]") Then
                                                        Ved(p3, 11) = "+"
                                                    Else
                                                        Ved(p3, 11) = "-"
                                                    End If
                                                    For i45 As Integer = 0 To blck.Length - 1
                                                        Dim Massiv_E As String() = blck(i45).Split(CType("*", Char))
                                                        ' In each stand entry, keys sit at fields 1, 4, 7
                                                        ' and so on, each followed by its luminaire field.
                                                        ' Example: "a*K1*2*b*K2*1" gives K1 with "2" and K2
                                                        ' with "1". Cache and base lookup work exactly as
                                                        ' for column 18.
                                                        For j45 As Integer = 1 To Massiv_E.Length - 1 Step 3
                                                            Dim kl As Integer = 0
                                                            For u45 As Integer = 0 To b1 - 1
                                                                If nam(u45, 0) = Massiv_E(j45) Then
                                                                    If nam(u45, 1) = "Светильник" Then
                                                                        If Ved(p3, 6) = "" Then
                                                                            Ved(p3, 6) = nam(u45, 0)
                                                                            Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                        Else
                                                                            Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(u45, 0)
                                                                            Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                        End If
                                                                    End If
                                                                    If nam(u45, 1) = "Закладная" Then
                                                                        Ved(p3, 8) = nam(u45, 0)
                                                                    End If
                                                                    If nam(u45, 1) = "Кронштейн" Then
                                                                        Ved(p3, 9) = nam(u45, 0)
                                                                    End If
                                                                    kl = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If kl = 0 Then
                                                                nam(b1, 0) = Massiv_E(j45)
                                                                nam(b1, 1) = ""
                                                                For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = Massiv_E(j45) Then
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                            nam(b1, 1) = "Светильник"
                                                                            If Ved(p3, 6) = "" Then
                                                                                Ved(p3, 6) = nam(b1, 0)
                                                                                Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                            Else
                                                                                Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                                Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                            End If
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                            nam(b1, 1) = "Закладная"
                                                                            Ved(p3, 8) = nam(b1, 0)
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                            nam(b1, 1) = "Кронштейн"
                                                                            Ved(p3, 9) = nam(b1, 0)
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                b1 = b1 + 1
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ' The Tag of column 21 carries more stand entries in
                                                ' the same "^" and "*" layout. They add fittings but
                                                ' never change the "+" or "-" mark.
                                                If DataGridView10.Item(21, i1).Tag <> "" And DataGridView10.Item(21, i1).Tag <> "0" Then
                                                    Dim blck As String() = DataGridView10.Item(21, i1).Tag.Split("^")
                                                    For i45 As Integer = 0 To blck.Length - 1
                                                        Dim Massiv_E As String() = blck(i45).Split(CType("*", Char))
                                                        For j45 As Integer = 1 To Massiv_E.Length - 1 Step 3
                                                            Dim kl As Integer = 0
                                                            For u45 As Integer = 0 To b1 - 1
                                                                If nam(u45, 0) = Massiv_E(j45) Then
                                                                    If nam(u45, 1) = "Светильник" Then
                                                                        If Ved(p3, 6) = "" Then
                                                                            Ved(p3, 6) = nam(u45, 0)
                                                                            Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                        Else
                                                                            Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(u45, 0)
                                                                            Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                        End If
                                                                    End If
                                                                    If nam(u45, 1) = "Закладная" Then
                                                                        Ved(p3, 8) = nam(u45, 0)
                                                                    End If
                                                                    If nam(u45, 1) = "Кронштейн" Then
                                                                        Ved(p3, 9) = nam(u45, 0)
                                                                    End If
                                                                    kl = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If kl = 0 Then
                                                                nam(b1, 0) = Massiv_E(j45)
                                                                nam(b1, 1) = ""
                                                                For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = Massiv_E(j45) Then
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                            nam(b1, 1) = "Светильник"
                                                                            If Ved(p3, 6) = "" Then
                                                                                Ved(p3, 6) = nam(b1, 0)
                                                                                Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                            Else
                                                                                Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                                Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                            End If
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                            nam(b1, 1) = "Закладная"
                                                                            Ved(p3, 8) = nam(b1, 0)
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                            nam(b1, 1) = "Кронштейн"
                                                                            Ved(p3, 9) = nam(b1, 0)
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                b1 = b1 + 1
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try

                                        Catch ex As Exception
                                        End Try
                                        ' The phase letter is cleared, then set from markers in
                                        ' the Tag of column 40. The checks run in order, so if
                                        ' several markers are present the last one wins: "(1ф.№3)"
                                        ' over "(1ф.№2)" over "(1ф.№1)".
                                        Ved(p3, 10) = ""
                                        Try
                                            If DataGridView10.Item(40, i1).Tag <> "" Then
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№1)") = True Then Ved(p3, 10) = "A"
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№2)") = True Then Ved(p3, 10) = "B"
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№3)") = True Then Ved(p3, 10) = "C"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The row is committed only after every column has been
                                        ' attempted. REG2 = 1 stops further header rows for this
                                        ' line.
                                        p3 = p3 + 1
                                        REG2 = 1
                                    End If

                                End If


                                ' Second block kind, limited to rows whose column 6 is "Основная
                                ' трасса". The fill is the same as for the first kind, and it
                                ' shares p3, REG2, b1 and nam with it, so both kinds build one
                                ' continuous list per line.
                                If DataGridView10.Item(0, i1).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    If DataGridView10.Item(6, i1).Value = "Основная трасса" Then

                                        Dim blokc_atr_i1_0 As Object = Nothing
                                        blokc_atr_i1_0 = DataGridView10.Item(1, i1).Value
                                        ' Same header-row rule: a line whose first pole is of this
                                        ' kind still gets one line-name row.
                                        If REG2 = 0 Then
                                            Ved(p3, 1) = ""
                                            Ved(p3, 2) = MASSIVLINii(l18)
                                            Ved(p3, 3) = ""
                                            Ved(p3, 4) = ""
                                            Ved(p3, 5) = ""
                                            Ved(p3, 6) = ""
                                            Ved(p3, 7) = ""
                                            Ved(p3, 8) = ""
                                            Ved(p3, 9) = ""
                                            Ved(p3, 10) = ""
                                            Ved(p3, 11) = ""
                                            p3 = p3 + 1
                                        End If
                                        Dim blokc_atr_i1_11 As Object
                                        blokc_atr_i1_11 = DataGridView10.Item(11, i1).Value
                                        ' Pole number and the two formatted elements of column 11,
                                        ' as for the first kind.
                                        Ved(p3, 1) = DataGridView10.Item(3, i1).Value + DataGridView10.Item(2, i1).Tag
                                        Ved(p3, 2) = Format(blokc_atr_i1_11(1), Первоначальная.OKRUGLENIE)
                                        Ved(p3, 3) = Format(blokc_atr_i1_11(0), Первоначальная.OKRUGLENIE)
                                        Ved(p3, 4) = ""

                                        Try
                                            ' Same first-field-of-column-18 rule, with "--//--"
                                            ' for an empty or single-field value.
                                            If DataGridView10.Item(18, i1).Value <> "" And DataGridView10.Item(18, i1).Value <> "0" Then
                                                Dim MASSIV_Ei1_18() As String = DataGridView10.Item(18, i1).Value.ToString.Split(CType("*", Char))
                                                If MASSIV_Ei1_18.Length > 1 Then Ved(p3, 4) = MASSIV_Ei1_18(0) Else Ved(p3, 4) = "--//--"
                                            Else
                                                Ved(p3, 4) = "--//--"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' This block only runs when column 6 is "Основная
                                            ' трасса", so here the scaled value from column 1 is
                                            ' always computed.
                                            If DataGridView10.Item(6, i1).Value <> "2. Только опора" Then
                                                Ved(p3, 5) = Format(CDbl(blokc_atr_i1_0(0).value) / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                            Else
                                                Ved(p3, 5) = "--//--"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Ved(p3, 6) = ""
                                        Ved(p3, 7) = ""
                                        Ved(p3, 8) = ""
                                        Ved(p3, 9) = ""
                                        Ved(p3, 11) = ""
                                        ' The same three-source fitting gathering as in the first
                                        ' kind, with the same cache and the same overwrite and
                                        ' stacking rules.
                                        Try
                                            If DataGridView10.Item(18, i1).Value <> "" And DataGridView10.Item(18, i1).Value <> "0" Then
                                                Dim BLK As String = DataGridView10.Item(18, i1).Value
                                                Dim MASSIVDE As String() = BLK.Split(CType("*", Char))
                                                ' Keys of column 18 start at field 4 and step by 3,
                                                ' as above.
                                                For i45 As Integer = 4 To MASSIVDE.Length - 1 Step 3
                                                    Dim kl As Integer = 0
                                                    For j45 As Integer = 0 To b1 - 1
                                                        If nam(j45, 0) = MASSIVDE(i45) Then
                                                            If nam(j45, 1) = "Светильник" Then
                                                                If Ved(p3, 6) = "" Then
                                                                    Ved(p3, 6) = nam(j45, 0)
                                                                    Ved(p3, 7) = MASSIVDE(i45 + 1)
                                                                Else
                                                                    Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(j45, 0)
                                                                    Ved(p3, 7) = Ved(p3, 7) + vbCr + MASSIVDE(i45 + 1)
                                                                End If
                                                            End If
                                                            If nam(j45, 1) = "Закладная" Then
                                                                Ved(p3, 8) = nam(j45, 0)
                                                            End If
                                                            If nam(j45, 1) = "Кронштейн" Then
                                                                Ved(p3, 9) = nam(j45, 0)
                                                            End If
                                                            kl = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' Unknown keys are cached, then classified from
                                                    ' DataGridView2 by the column 1 + " " + column 10
                                                    ' match.
                                                    If kl = 0 Then
                                                        nam(b1, 0) = MASSIVDE(i45)
                                                        nam(b1, 1) = ""
                                                        For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = MASSIVDE(i45) Then
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                    nam(b1, 1) = "Светильник"
                                                                    If Ved(p3, 6) = "" Then
                                                                        Ved(p3, 6) = nam(b1, 0)
                                                                        Ved(p3, 7) = MASSIVDE(i45 + 1)
                                                                    Else
                                                                        Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                        Ved(p3, 7) = Ved(p3, 7) + vbCr + MASSIVDE(i45 + 1)
                                                                    End If
                                                                End If
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                    nam(b1, 1) = "Закладная"
                                                                    Ved(p3, 8) = nam(b1, 0)
                                                                End If
                                                                If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                    nam(b1, 1) = "Кронштейн"
                                                                    Ved(p3, 9) = nam(b1, 0)
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                        b1 = b1 + 1
                                                    End If
                                                Next
                                            End If
                                            '------------------------------------------------Заполняем по стойкам--------------------------------------------------------
                                            Try
                                                ' Stand entries from the Value of column 21. Here
                                                ' too, "1]" in the text sets "+", otherwise "-".
                                                If DataGridView10.Item(21, i1).Value <> "" And DataGridView10.Item(21, i1).Value <> "0" Then
                                                    Dim blck() As String = DataGridView10.Item(21, i1).Value.Split("^")
                                                    If DataGridView10.Item(21, i1).Value.ToString.Contains("1]") Then
                                                        Ved(p3, 11) = "+"
                                                    Else
                                                        Ved(p3, 11) = "-"
                                                    End If
                                                    For i45 As Integer = 0 To blck.Length - 1
                                                        Dim Massiv_E As String() = blck(i45).Split(CType("*", Char))
                                                        For j45 As Integer = 1 To Massiv_E.Length - 1 Step 3
                                                            Dim kl As Integer = 0
                                                            For u45 As Integer = 0 To b1 - 1
                                                                If nam(u45, 0) = Massiv_E(j45) Then
                                                                    If nam(u45, 1) = "Светильник" Then
                                                                        If Ved(p3, 6) = "" Then
                                                                            Ved(p3, 6) = nam(u45, 0)
                                                                            Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                        Else
                                                                            Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(u45, 0)
                                                                            Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                        End If
                                                                    End If
                                                                    If nam(u45, 1) = "Закладная" Then
                                                                        Ved(p3, 8) = nam(u45, 0)
                                                                    End If
                                                                    If nam(u45, 1) = "Кронштейн" Then
                                                                        Ved(p3, 9) = nam(u45, 0)
                                                                    End If
                                                                    kl = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If kl = 0 Then
                                                                nam(b1, 0) = Massiv_E(j45)
                                                                nam(b1, 1) = ""
                                                                For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = Massiv_E(j45) Then
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                            nam(b1, 1) = "Светильник"
                                                                            If Ved(p3, 6) = "" Then
                                                                                Ved(p3, 6) = nam(b1, 0)
                                                                                Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                            Else
                                                                                Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                                Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                            End If
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                            nam(b1, 1) = "Закладная"
                                                                            Ved(p3, 8) = nam(b1, 0)
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                            nam(b1, 1) = "Кронштейн"
                                                                            Ved(p3, 9) = nam(b1, 0)
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                b1 = b1 + 1
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ' Stand entries from the Tag of column 21 add
                                                ' fittings only.
                                                If DataGridView10.Item(21, i1).Tag <> "" And DataGridView10.Item(21, i1).Tag <> "0" Then
                                                    Dim blck As String() = DataGridView10.Item(21, i1).Tag.Split("^")
                                                    For i45 As Integer = 0 To blck.Length - 1
                                                        Dim Massiv_E As String() = blck(i45).Split(CType("*", Char))
                                                        For j45 As Integer = 1 To Massiv_E.Length - 1 Step 3
                                                            Dim kl As Integer = 0
                                                            For u45 As Integer = 0 To b1 - 1
                                                                If nam(u45, 0) = Massiv_E(j45) Then
                                                                    If nam(u45, 1) = "Светильник" Then
                                                                        If Ved(p3, 6) = "" Then
                                                                            Ved(p3, 6) = nam(u45, 0)
                                                                            Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                        Else
                                                                            Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(u45, 0)
                                                                            Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                        End If
                                                                    End If
                                                                    If nam(u45, 1) = "Закладная" Then
                                                                        Ved(p3, 8) = nam(u45, 0)
                                                                    End If
                                                                    If nam(u45, 1) = "Кронштейн" Then
                                                                        Ved(p3, 9) = nam(u45, 0)
                                                                    End If
                                                                    kl = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If kl = 0 Then
                                                                nam(b1, 0) = Massiv_E(j45)
                                                                nam(b1, 1) = ""
                                                                For z45 As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If Первоначальная_База.DataGridView2.Item(1, z45).Value + " " + Первоначальная_База.DataGridView2.Item(10, z45).Value = Massiv_E(j45) Then
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("светиль") Then
                                                                            nam(b1, 1) = "Светильник"
                                                                            If Ved(p3, 6) = "" Then
                                                                                Ved(p3, 6) = nam(b1, 0)
                                                                                Ved(p3, 7) = Massiv_E(j45 + 1)
                                                                            Else
                                                                                Ved(p3, 6) = Ved(p3, 6) + vbCr + nam(b1, 0)
                                                                                Ved(p3, 7) = Ved(p3, 7) + vbCr + Massiv_E(j45 + 1)
                                                                            End If
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("закладн") Then
                                                                            nam(b1, 1) = "Закладная"
                                                                            Ved(p3, 8) = nam(b1, 0)
                                                                        End If
                                                                        If Первоначальная_База.DataGridView2.Item(2, z45).Value.ToString.ToLower.Contains("кронштейн") Then
                                                                            nam(b1, 1) = "Кронштейн"
                                                                            Ved(p3, 9) = nam(b1, 0)
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                b1 = b1 + 1
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try

                                        Catch ex As Exception
                                        End Try
                                        ' The phase letter is taken from the Tag of column 40 with
                                        ' the same ordered checks.
                                        Ved(p3, 10) = ""
                                        Try
                                            If DataGridView10.Item(40, i1).Tag <> "" Then
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№1)") = True Then Ved(p3, 10) = "A"
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№2)") = True Then Ved(p3, 10) = "B"
                                                If DataGridView10.Item(40, i1).Tag.Contains("(1ф.№3)") = True Then Ved(p3, 10) = "C"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The row is committed and the header for this line is
                                        ' suppressed from now on.
                                        p3 = p3 + 1
                                        REG2 = 1


                                    End If
                                End If

                            End If
                        Next
                    End If
                    ' No written pole means no rows for this line, so the user is told. At least
                    ' one pole sets vstavka, which allows the Word step.
                    If REG2 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + MASSIVLINii(l18), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        vstavka = 1
                    End If
' Reached both after normal processing and when the user declined a line with duplicate numbers.
metka1:
                    Dim g4 As Integer
                    ' The grid is emptied, so nothing from this line is read again in the next
                    ' pass or counted in its duplicate check.
                    DataGridView10.RowCount = 0
                    ' The extra steps and the jump to Maximum show this line as complete on
                    ' Form4's progress bar.
                    For g4 = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next
                '================================Формирование и заполнение ведомости spesific
                Dim objWord As Object = New Object()
                Try
                    ' Word is only started when at least one row exists and at least one line
                    ' actually produced poles.
                    If p3 > 0 And vstavka = 1 Then
                        Dim objTable1 As Object = New Object()
                        Dim objDoc As Object = New Object()
                        ' met1 = 1 records that Word was started here and not borrowed from a
                        ' running instance. Only then is it quit on cancel.
                        Dim met1 As Integer = 0
                        Try
                            '----------------------------Используем запушенное Word приложение, если оно есть.
                            If System.IO.File.Exists(Form1.put + "Ведомость опор №4.docx") Then
                                Try
                                    objWord = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    objWord = CreateObject("Word.Application")
                                    met1 = 1
                                End Try
                                objDoc = objWord.Documents.Open(Form1.put + "Ведомость опор №4.docx")
                            Else
                                If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор №4.docx") Then
                                    Try
                                        objWord = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        objWord = CreateObject("Word.Application")
                                        met1 = 1
                                    End Try
                                    objDoc = objWord.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор №4.docx")
                                Else
                                    ' Without a template nothing is opened. GoTo metka2 leaves the
                                    ' build, and only Form4 is closed afterwards.
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo metka2
                                End If
                            End If
                        Catch ex As Exception
                            ' Any error while attaching to Word or opening the template ends the
                            ' build the same way.
                            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo metka2
                        End Try

                        ' Word stays hidden while the table is being filled, and is shown when
                        ' filling or saving fails.
                        objWord.Visible = False
                        ' The progress bar is pushed on before Form4 is closed and the save dialog
                        ' appears.
                        For i4 As Integer = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Try
                            ' Closing the progress form may fail if it is already closed, and that
                            ' failure is ignored.
                            Form4.Close()
                        Catch ex As Exception
                        End Try

                        With SaveFileDialog1
                            .FileName = "Ведомость опор"
                            .Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                            ' Cancelling the dialog leaves the table untouched and goes to the
                            ' Else branch, which closes the document.
                            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                Dim numStr As Integer = 3
                                objTable1 = objDoc.Tables(1)
                                '----------------------------------------------------УДАЛЕНИе ЛИШНИХ СТРОК---------------------------------
                                Try
                                    ' The template's first table is emptied before filling. Errors
                                    ' from Word here are ignored. The fill below writes from row
                                    ' 1, so it needs at least one row left in the table.
                                    objTable1 = objDoc.Tables(1)
                                    Dim iy As Object
                                    For iy = 1 To objTable1.Rows.Count
                                        objTable1.Rows.Item(iy).Delete()
                                        iy = 1
                                    Next
                                Catch ex As Exception

                                End Try
                                ' Ved columns are placed in the template's column order. Word
                                ' cells 1 to 11 get Ved 1, 4, 8, 2, 3, 5, 9, 6, 7, 10, 11. A row
                                ' is added after every entry except the last, so p3 entries fill
                                ' p3 rows when writing starts from one row.
                                For i10 As Integer = 0 To p3 - 1
                                    objTable1.Cell(i10 + 1, 1).Range.Text = Ved(i10, 1)
                                    objTable1.Cell(i10 + 1, 2).Range.Text = Ved(i10, 4)
                                    objTable1.Cell(i10 + 1, 3).Range.Text = Ved(i10, 8)
                                    objTable1.Cell(i10 + 1, 4).Range.Text = Ved(i10, 2)
                                    objTable1.Cell(i10 + 1, 5).Range.Text = Ved(i10, 3)
                                    objTable1.Cell(i10 + 1, 6).Range.Text = Ved(i10, 5)
                                    objTable1.Cell(i10 + 1, 7).Range.Text = Ved(i10, 9)
                                    objTable1.Cell(i10 + 1, 8).Range.Text = Ved(i10, 6)
                                    objTable1.Cell(i10 + 1, 9).Range.Text = Ved(i10, 7)
                                    objTable1.Cell(i10 + 1, 10).Range.Text = Ved(i10, 10)
                                    objTable1.Cell(i10 + 1, 11).Range.Text = Ved(i10, 11)

                                    ' Rows.Add appends below the current last row, and the next
                                    ' pass writes to that row.
                                    If i10 <> p3 - 1 Then
                                        objTable1.Rows.Add()
                                    End If

                                Next
                                Try
                                    ' Rows whose second cell is empty are line-header rows,
                                    ' because their Ved column 4 is "". Cells 1 through 12 of each
                                    ' such row are merged so the line name spans the table. An
                                    ' empty Word cell reads as vbCr followed by Chr(7), the
                                    ' end-of-cell mark.
                                    For i67 As Object = 1 To objTable1.Rows.Count - 1
                                        ' The last row is not checked, since a header row is
                                        ' always followed by at least one pole row of the same
                                        ' line.
                                        If objTable1.Cell(i67, 2).Range.Text = vbCr & Chr(7) Or objTable1.Cell(i67, 2).Range.Text = "" Then
                                            Dim shapes As Object = objTable1.Cell(i67, 1)
                                            shapes.Merge(objTable1.Cell(i67, 12))
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                Try
                                    ' Form1.SHTAMPZapoln fills the document's stamp with mode 1. A
                                    ' failure there does not stop the save.
                                    Form1.SHTAMPZapoln(objDoc, 1)
                                Catch ex As Exception
                                End Try

                                ' SaveAs writes to the chosen file, and the open document then
                                ' refers to that file, not the template.
                                objDoc.SaveAs(.FileName)
                                objDoc.Activate()
                                ' Word is shown after saving, so the user sees the finished file
                                ' and not the filling.
                                objWord.Visible = True
                                ' Success message after Word has been made visible with the saved
                                ' document active.
                                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Else
                                ' On cancel the document is closed. Word is quit only if this
                                ' handler started it, so a Word instance the user already had
                                ' stays open.
                                objDoc.Close()
                                objWord.Visible = True
                                If met1 = 1 Then
                                    objWord.Quit()
                                End If
                            End If
                        End With
                    End If
                Catch ex As System.Exception
                    ' Errors from filling, merging or saving land here, and the message includes
                    ' the exception text.
                    objWord.Visible = True
                    MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            Catch ex1 As System.Exception

            End Try
' Jump target for a missing template or a failed Word start. It sits inside the outer Try, so
' execution falls through to the final cleanup.
metka2:
        Catch ex As Exception
        End Try
        Try
            ' Form4 is closed on every path except the early Exit Sub after FunCAD. Errors, such
            ' as the form already being closed, are ignored.
            Form4.Close()
        Catch ex As Exception
        End Try
    End Sub


End Class
