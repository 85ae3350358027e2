' Builds a pole schedule in Word for every line named in Namelinii, where names are separated by
' '^'. For each line it calls MASSIVPAM, warns about repeated pole numbers in DataGridView10, and
' keeps rows that pass the number range from MINMAS and the branch mode chosen in
' ToolStripComboBox6. It appends one header row per line and one row per kept pole to the array
' ThtTHtThffghf, filling main-route poles from Первоначальная_База.DataGridView3 and branch poles
' from their attribute text. A second pass turns the flags in array column 9 into length sums
' between flagged rows. The Word template's first table is then filled from row 3, and the result
' is saved where the user chooses.
Imports System.IO

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Almost every stage sits in its own Try with an empty Catch, so a failing cell, lookup or
    ''' parse leaves that array cell unset and processing goes on. Exit Try and the KonecVedomosti
    ''' label both end at the Form4.Close block at the bottom.
    ''' </summary>
    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Try

            ' An empty Namelinii means no line was chosen. Exit Try leaves the outer block, so
            ' only Form4 is closed afterwards.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If

            Dim otvet = 0
            ' When FunCAD sets otvet to 1, the handler returns at once, which also skips the final
            ' Form4.Close.
            Form1.FunCAD(otvet, Form1.AcadApp, Form1.Activdoc)
            If otvet = 1 Then Exit Sub

            Dim otvt, caption As String
            Dim buttonsint As MsgBoxStyle
            Dim buttons As MsgBoxStyle
            Dim response As MsgBoxResult

            otvt = "Вы уверены, что хотите СОЗДАТЬ ведомость опор в Word???"
            buttonsint = MsgBoxStyle.YesNoCancel
            caption = "Сообщение"

            ' buttons is reused later for the duplicate-pole question, so both prompts show the
            ' same Yes/No/Cancel set.
            buttons = CType(buttonsint + MsgBoxStyle.Question + TopMostMsg, MsgBoxStyle)
            response = MsgBox(otvt, buttons, caption)

            ' Only Yes goes on. Every other result leaves through Exit Try without touching the
            ' drawing or Word.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Try
            End If

            ' Called before any division by Form1.MASHTAB further down, which reads the scale used
            ' for the column 6 values.
            Form1.FunMASHTAB(Form1.Activdoc)
            Dim OTBOROPOR1 As Integer = 0 '0-не отбираем по номерам опор, 1 - отбираем по номерам опор
            Dim OPORAOT As Double = 0 'Переменная начальной опоры по отбору
            Dim OPORADO As Double = 100000000 'Переменная конечной опоры по отбору
            ' OTBOROPOR1 = 1 later switches on filtering by pole number between OPORAOT and
            ' OPORADO. With the defaults 0 and 100000000, no real range is imposed.
            MINMAS(OPORAOT, OPORADO, OTBOROPOR1)

            ' A reversed range, such as from 20 to 5, is rejected before any line is processed.
            If OPORAOT > OPORADO Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If

            Dim hlk As Integer = 0 'Обнаружили линию
            Dim TthtL(2) As Double
            Dim TthtLtt(2) As Double
            Dim Tthttthtl As Double = 1000000000
            Dim TthttthtlTT As Double = -100000000
            Dim TOTALY As Double = 1000000000
            Dim TOTALYTT As Double = -100000000

            ' Rows 0 to 10000 hold the schedule for all lines together. Columns 1 to 9 are
            ' written, so DISTANCE must be at least 10. Column 1 holds the number, 2 the name, 3
            ' and 4 the grid and catalogue values, 5 the count from column 18, 6 the scaled value,
            ' 8 the catalogue pick and 9 the section flag or sum.
            Dim ThtTHtThffghf(10000, DISTANCE - 1) As Object

            ' Holds the next free row of ThtTHtThffghf. It is never reset between lines, so the
            ' rows of each line follow directly after those of the previous line.
            Dim DDYVGCH As Integer = 0

            Try
                ' Each part between '^' is processed as a separate line, in the order given.
                Dim MassLinei() As String = Namelinii.Split(New [Char]() {"^"c})
                For IHG = 0 To MassLinei.Length - 1
                    Dim perAAA = 0
                    '--------------ПРОВЕРКАА ДУБЛИРУЮЩИХСЯ ОПОР------------------------
                    Dim OPORBAZE As String = ""
                    ' Stays 0 until the first pole of this line is kept. While it is 0, a header
                    ' row is written, and if it is still 0 after the loop, the line is reported as
                    ' not found.
                    Dim NAIGENALINIA As Integer = 0 'Обнаружили линию
                    Dim TekstLinii As String = ""
                    ' DataGridView10 is read right after this call with the current line's name,
                    ' and it is emptied again at the end of each pass.
                    Call MASSIVPAM(MassLinei(IHG))
                    Try
                        ' The outer loop stops one row early because the inner loop only compares
                        ' each row with the rows after it. A number seen twice or more is added
                        ' once to OPORBAZE.
                        For CHK = 0 To DataGridView10.RowCount - 2
                            ' Numbers are stored padded as " n ", so the Contains test matches
                            ' whole numbers: " 1 " does not match inside " 11 ".
                            If OPORBAZE.Contains(" " + DataGridView10.Item(3, CHK).Value + " ") = False Then
                                For CHK2 = CHK + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, CHK).Value = DataGridView10.Item(3, CHK2).Value Then
                                        OPORBAZE = OPORBAZE + " " + DataGridView10.Item(3, CHK).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        ' When any repeats were found, the user is asked whether to go on, for
                        ' example with "На трассе: L1-одинаковые опоры №: 5  7 ".
                        If OPORBAZE <> "" Then
                            OPORBAZE = "На трассе: " + MassLinei(IHG) + "-одинаковые опоры №:" + OPORBAZE
                            otvt = OPORBAZE + vbCr + "Продолжить???"
                            caption = "Сообщение"
                            response = MsgBox(otvt, buttons, caption)

                            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                ' Declining skips only the current line. Execution jumps to the
                                ' cleanup at rtcyfyugjhgj, and the next name in MassLinei is still
                                ' processed.
                                GoTo rtcyfyugjhgj
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    If DataGridView10.RowCount = 0 Then
                    Else
                        For Cikl_Po_Opor = 0 To DataGridView10.RowCount - 1
                            ' Advances the progress bar once per grid row, whether or not the row
                            ' is kept.
                            Form4.ProgressBar1.PerformStep()
                            Dim FQEF = 0
                            ' FQEF = 1 marks the row for output. In range mode, rows numbered
                            ' "-//-" are always dropped, and the rest are kept when their column
                            ' 38 value lies inside the inclusive range, for example 3 to 8 keeps
                            ' 3, 5 and 8.
                            If OTBOROPOR1 = 1 Then
                                If DataGridView10.Item(3, Cikl_Po_Opor).Value <> "-//-" Then
                                    If OPORAOT <= DataGridView10.Item(38, Cikl_Po_Opor).Value And OPORADO >= DataGridView10.Item(38, Cikl_Po_Opor).Value Then
                                        FQEF = 1
                                    End If
                                End If
                            Else
                                FQEF = 1
                            End If


                            ' For this block tag, mode 1 of ToolStripComboBox6 drops rows whose
                            ' column 6 is "Абонентское ответвление", and mode 2 keeps only those
                            ' rows. Any other index applies no branch filter.
                            If DataGridView10.Item(0, Cikl_Po_Opor).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(6, Cikl_Po_Opor).Value = "Абонентское ответвление" Then
                                        FQEF = 0
                                    End If
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(6, Cikl_Po_Opor).Value <> "Абонентское ответвление" Then
                                        FQEF = 0
                                    End If
                                End If
                            End If

                            ' The same modes apply to this block tag, but here a branch is
                            ' detected by column 2 holding "Отв. №". Rows with any other tag
                            ' ignore the combo box.
                            If DataGridView10.Item(0, Cikl_Po_Opor).Tag = "Блок_Опора_Нилед" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(2, Cikl_Po_Opor).Value = "Отв. №" Then
                                        FQEF = 0
                                    End If
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(2, Cikl_Po_Opor).Value <> "Отв. №" Then
                                        FQEF = 0
                                    End If
                                End If
                            End If


                            If FQEF = 1 Then

                                ' The column 1 value is indexed later as POPAROP(0).value, so it
                                ' must be a collection whose first element has a value property.
                                Dim POPAROP = DataGridView10.Item(1, Cikl_Po_Opor).Value
                                ' Before the first kept pole of a line, a header row is written.
                                ' It holds only the line name in column 2 and the column 8 value
                                ' in column 3, so it has an empty number and is not counted as a
                                ' pole.
                                If NAIGENALINIA = 0 Then
                                    ThtTHtThffghf(DDYVGCH, 1) = ""
                                    ThtTHtThffghf(DDYVGCH, 2) = MassLinei(IHG)
                                    ThtTHtThffghf(DDYVGCH, 3) = DataGridView10.Item(8, Cikl_Po_Opor).Value
                                    ThtTHtThffghf(DDYVGCH, 4) = ""
                                    ThtTHtThffghf(DDYVGCH, 5) = ""
                                    ThtTHtThffghf(DDYVGCH, 6) = ""
                                    ThtTHtThffghf(DDYVGCH, 7) = ""
                                    ThtTHtThffghf(DDYVGCH, 8) = ""
                                    DDYVGCH = DDYVGCH + 1
                                End If


                                ' The pole label is the grid number with the Tag of column 2
                                ' appended.
                                ThtTHtThffghf(DDYVGCH, 1) = DataGridView10.Item(3, Cikl_Po_Opor).Value + DataGridView10.Item(2, Cikl_Po_Opor).Tag
                                ThtTHtThffghf(DDYVGCH, 3) = DataGridView10.Item(8, Cikl_Po_Opor).Value
                                ' Column 4 holds the grid's DISTANCE column. The same value is the
                                ' key matched against column 1 of the catalogue grid below.
                                ThtTHtThffghf(DDYVGCH, 4) = DataGridView10.Item(DISTANCE, Cikl_Po_Opor).Value


                                If DataGridView10.Item(0, Cikl_Po_Opor).Tag = "Блок_Опора_Нилед" Then

                                    Try
                                        If DataGridView10.Item(6, Cikl_Po_Opor).Value <> "2. Только опора" Then
                                            ' The value is divided by Form1.MASHTAB and formatted
                                            ' with Первоначальная.OKRUGLENIE. Rows of kind "2.
                                            ' Только опора" get "--//--" instead, which the second
                                            ' pass skips when summing.
                                            ThtTHtThffghf(DDYVGCH, 6) = Format(POPAROP(0).value / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                        Else
                                            ThtTHtThffghf(DDYVGCH, 6) = "--//--"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try


                                        ' Every kind except the two branch kinds is looked up in
                                        ' the catalogue. The branch kinds are handled in the next
                                        ' block instead.
                                        If DataGridView10.Item(6, Cikl_Po_Opor).Value <> "3. Ответвление" And DataGridView10.Item(6, Cikl_Po_Opor).Value <> "6. Ответвление (без выноски провода)" Then
                                            For GHFSD = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                ' The first catalogue row whose column 1 equals this
                                                ' pole's column 4 key supplies the name in column 2
                                                ' and overwrites column 3 with catalogue column 20.
                                                If Первоначальная_База.DataGridView3.Item(1, GHFSD).Value = DataGridView10.Item(DISTANCE, Cikl_Po_Opor).Value Then

                                                    ThtTHtThffghf(DDYVGCH, 2) = Первоначальная_База.DataGridView3.Item(2, GHFSD).Value
                                                    ThtTHtThffghf(DDYVGCH, 3) = Первоначальная_База.DataGridView3.Item(20, GHFSD).Value

                                                    Try
                                                        ' Column 18 is read as '*'-separated fields, and its
                                                        ' third field becomes the count in column 5. For
                                                        ' example, "A*B*2" gives "2", while an empty value,
                                                        ' "0" or one with fewer than three fields gives "0".
                                                        If DataGridView10.Item(18, Cikl_Po_Opor).Value <> "" And DataGridView10.Item(18, Cikl_Po_Opor).Value <> "0" Then
                                                            Dim zvf() As String = DataGridView10.Item(18, Cikl_Po_Opor).Value.ToString.Split(New [Char]() {"*"c})
                                                            If zvf.Length > 2 Then
                                                                ThtTHtThffghf(DDYVGCH, 5) = zvf(2)
                                                            Else
                                                                ThtTHtThffghf(DDYVGCH, 5) = "0"
                                                            End If
                                                        Else
                                                            ThtTHtThffghf(DDYVGCH, 5) = "0"
                                                        End If

                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        ' The first two fields of column 18, rejoined with
                                                        ' '*', are looked up among the '^'-separated entries
                                                        ' of catalogue column 4. The entry at the same
                                                        ' position in catalogue column 6 goes to column 8,
                                                        ' so key "A*B" with column 4 "X*Y^A*B" and column 6
                                                        ' "p^q" gives "q".
                                                        Dim rgL() As String = DataGridView10.Item(18, Cikl_Po_Opor).Value.ToString.Split(New [Char]() {"*"c})
                                                        Dim rgL1() As String = Первоначальная_База.DataGridView3.Item(4, GHFSD).Value.ToString.Split(New [Char]() {"^"c})
                                                        Dim rgL2() As String = Первоначальная_База.DataGridView3.Item(6, GHFSD).Value.ToString.Split(New [Char]() {"^"c})
                                                        For JHG = 0 To rgL1.Length - 1
                                                            If rgL1(JHG) = rgL(0) + "*" + rgL(1) Then
                                                                ThtTHtThffghf(DDYVGCH, 8) = rgL2(JHG)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                    Try

                                                        ' Column 9 becomes "1" when catalogue column 23 is
                                                        ' "1" or "2". When column 23 is empty or DBNull, it
                                                        ' becomes "1" if the lower-cased name contains
                                                        ' "анкер" or "концев". Otherwise it stays empty.
                                                        ' These flags mark section boundaries for the second
                                                        ' pass.
                                                        ThtTHtThffghf(DDYVGCH, 9) = ""
                                                        If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value IsNot DBNull.Value Then
                                                            If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "" Then
                                                                If Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("анкер") = True Or
                                                                    Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("концев") = True Then
                                                                    ThtTHtThffghf(DDYVGCH, 9) = "1"
                                                                End If
                                                            Else
                                                                If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "1" Or
                                                                    Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "2" Then
                                                                    ThtTHtThffghf(DDYVGCH, 9) = "1"
                                                                End If
                                                            End If
                                                        Else
                                                            If Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("анкер") = True Or
                                                                    Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("концев") = True Then
                                                                ThtTHtThffghf(DDYVGCH, 9) = "1"
                                                            End If
                                                        End If

                                                    Catch ex As Exception

                                                    End Try

                                                    ' Only the first matching catalogue row is used.
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    Try


                                        ' For branch poles, text is built from the attribute
                                        ' collection in column 17 instead of the catalogue. Its
                                        ' element at index DISTANCE holds TextString fields
                                        ' separated by ';'.
                                        If DataGridView10.Item(6, Cikl_Po_Opor).Value = "3. Ответвление" Or DataGridView10.Item(6, Cikl_Po_Opor).Value = "6. Ответвление (без выноски провода)" Then
                                            If DataGridView10.Item(2, Cikl_Po_Opor).Value = "Отв. №" Then
                                                Dim wsxsw = DataGridView10.Item(17, Cikl_Po_Opor).Value
                                                ' Field 0 carries the power and a phase marker, and
                                                ' field 1 carries the line number. For example, "5
                                                ' (1ф.№2);3" becomes "Ответвление 1ф. (ф. B)",
                                                ' "Линия №3" and "P=5 кВт" on three lines.
                                                Dim mass12() As String = wsxsw(DISTANCE).TextString.ToString.Split(New [Char]() {";"c})
                                                ' A "3ф." marker takes priority over the
                                                ' single-phase markers. Markers №1, №2 and №3 map to
                                                ' phases A, B and C. If no marker is present, column
                                                ' 2 keeps its previous content.
                                                If mass12(0).Contains("3ф.") = True Then
                                                    ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 3ф." + vbCr +
                                                                                "Линия №" + mass12(1) + vbCr +
                                                                                "P=" + mass12(0).Replace(" (3ф.)", "") + " кВт"
                                                Else
                                                    If mass12(0).Contains("(1ф.№1)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. А)" + vbCr +
                                                                                    "Линия №" + mass12(1) + vbCr +
                                                                                    "P=" + mass12(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                    If mass12(0).Contains("(1ф.№2)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. B)" + vbCr +
                                                                                    "Линия №" + mass12(1) + vbCr +
                                                                                    "P=" + mass12(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                    If mass12(0).Contains("(1ф.№3)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. C)" + vbCr +
                                                                                    "Линия №" + mass12(1) + vbCr +
                                                                                    "P=" + mass12(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                End If

                                                ' The "--//--" placeholders keep branch rows out of
                                                ' the pole count, the stand sum and the length sums
                                                ' in the second pass. Column 6 keeps its scaled
                                                ' value.
                                                ThtTHtThffghf(DDYVGCH, 3) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 4) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 5) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 8) = "--//--"

                                            Else

                                                ' A branch row without "Отв. №" only marks that a
                                                ' branch leaves this pole.
                                                ThtTHtThffghf(DDYVGCH, 2) = "Ответвление от опоры"
                                                ThtTHtThffghf(DDYVGCH, 3) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 4) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 5) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 8) = "--//--"
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try


                                End If
                                ' For this block tag, the kind is read from column 39 for the
                                ' "только опора" check and from column 6 for main route versus
                                ' branch.
                                If DataGridView10.Item(0, Cikl_Po_Opor).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    Try
                                        If DataGridView10.Item(39, Cikl_Po_Opor).Value.ToString.Contains("только опора") = False Then
                                            ThtTHtThffghf(DDYVGCH, 6) = Format(POPAROP(0).value / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                        Else
                                            ThtTHtThffghf(DDYVGCH, 6) = "--//--"
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    Try


                                        ' Only "Основная трасса" rows use the catalogue. Column 5,
                                        ' column 8 and the column 9 flag are filled by the same
                                        ' rules as for the other block tag.
                                        If DataGridView10.Item(6, Cikl_Po_Opor).Value = "Основная трасса" Then
                                            For GHFSD = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3.Item(1, GHFSD).Value = DataGridView10.Item(DISTANCE, Cikl_Po_Opor).Value Then

                                                    ThtTHtThffghf(DDYVGCH, 2) = Первоначальная_База.DataGridView3.Item(2, GHFSD).Value
                                                    ThtTHtThffghf(DDYVGCH, 3) = Первоначальная_База.DataGridView3.Item(20, GHFSD).Value

                                                    Try
                                                        If DataGridView10.Item(18, Cikl_Po_Opor).Value <> "" And DataGridView10.Item(18, Cikl_Po_Opor).Value <> "0" Then
                                                            Dim zvf() As String = DataGridView10.Item(18, Cikl_Po_Opor).Value.ToString.Split(New [Char]() {"*"c})
                                                            If zvf.Length > 2 Then
                                                                ThtTHtThffghf(DDYVGCH, 5) = zvf(2)
                                                            Else
                                                                ThtTHtThffghf(DDYVGCH, 5) = "0"
                                                            End If
                                                        Else
                                                            ThtTHtThffghf(DDYVGCH, 5) = "0"
                                                        End If

                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        Dim rgL() As String = DataGridView10.Item(18, Cikl_Po_Opor).Value.ToString.Split(New [Char]() {"*"c})
                                                        Dim rgL1() As String = Первоначальная_База.DataGridView3.Item(4, GHFSD).Value.ToString.Split(New [Char]() {"^"c})
                                                        Dim rgL2() As String = Первоначальная_База.DataGridView3.Item(6, GHFSD).Value.ToString.Split(New [Char]() {"^"c})
                                                        For JHG = 0 To rgL1.Length - 1
                                                            If rgL1(JHG) = rgL(0) + "*" + rgL(1) Then
                                                                ThtTHtThffghf(DDYVGCH, 8) = rgL2(JHG)
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                    Try

                                                        ThtTHtThffghf(DDYVGCH, 9) = ""
                                                        If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value IsNot DBNull.Value Then
                                                            If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "" Then
                                                                If Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("анкер") = True Or
                                                                    Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("концев") = True Then
                                                                    ThtTHtThffghf(DDYVGCH, 9) = "1"
                                                                End If
                                                            Else
                                                                If Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "1" Or
                                                                    Первоначальная_База.DataGridView3.Item(23, GHFSD).Value = "2" Then
                                                                    ThtTHtThffghf(DDYVGCH, 9) = "1"
                                                                End If
                                                            End If
                                                        Else
                                                            If Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("анкер") = True Or
                                                                    Первоначальная_База.DataGridView3.Item(2, GHFSD).Value.ToLower.Contains("концев") = True Then
                                                                ThtTHtThffghf(DDYVGCH, 9) = "1"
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
                                        If DataGridView10.Item(6, Cikl_Po_Opor).Value <> "Основная трасса" Then
                                            If DataGridView10.Item(2, Cikl_Po_Opor).Value = "Отв. №" Then
                                                ' Here the branch text comes from the Tag of column
                                                ' 40 rather than from an attribute collection, and
                                                ' it is split on ';' into the same two fields.
                                                Dim wsxsw As String() = DataGridView10.Item(40, Cikl_Po_Opor).Tag.Split(";")
                                                If wsxsw(0).Contains("3ф.") = True Then
                                                    ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 3ф." + vbCr +
                                                                                "Линия №" + wsxsw(1) + vbCr +
                                                                                "P=" + wsxsw(0).Replace(" (3ф.)", "") + " кВт"
                                                Else
                                                    If wsxsw(0).Contains("(1ф.№1)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. А)" + vbCr +
                                                                                    "Линия №" + wsxsw(1) + vbCr +
                                                                                    "P=" + wsxsw(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                    If wsxsw(0).Contains("(1ф.№2)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. B)" + vbCr +
                                                                                    "Линия №" + wsxsw(1) + vbCr +
                                                                                    "P=" + wsxsw(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                    If wsxsw(0).Contains("(1ф.№3)") = True Then
                                                        ThtTHtThffghf(DDYVGCH, 2) = "Ответвление 1ф. (ф. C)" + vbCr +
                                                                                    "Линия №" + wsxsw(1) + vbCr +
                                                                                    "P=" + wsxsw(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                    End If
                                                End If
                                                ThtTHtThffghf(DDYVGCH, 3) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 4) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 5) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 8) = "--//--"

                                            Else

                                                ThtTHtThffghf(DDYVGCH, 2) = "Ответвление от опоры"
                                                ThtTHtThffghf(DDYVGCH, 3) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 4) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 5) = "--//--"
                                                ThtTHtThffghf(DDYVGCH, 8) = "--//--"
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try
                                End If

                                ' The row index advances once per kept pole, whether or not any of
                                ' the lookups above succeeded.
                                DDYVGCH = DDYVGCH + 1
                                NAIGENALINIA = 1
                            End If
                        Next
                    End If
                    ' No kept pole at all, whether because of filters or an empty grid, is
                    ' reported per line. hlk records that at least one line produced rows.
                    If NAIGENALINIA = 0 Then
                        MsgBox("НЕ обнаружена линия: " + MassLinei(IHG), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        hlk = 1
                    End If
' The duplicate check's "No" answer jumps here, so the grid is still cleared before the next line
' is processed.
rtcyfyugjhgj:


                    ' Emptying the grid here keeps rows of one line from carrying over into the
                    ' next pass.
                    DataGridView10.RowCount = 0

                    ' Adds 201 extra steps per line and then fills the bar to its maximum.
                    For hgfhfghf = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next

                Try

                    ' Word is only opened when rows were written and at least one line was found.
                    If DDYVGCH > 0 And hlk = 1 Then
                        Try
                            Dim ghtFRT = 0
                            Dim ttt3 As Double = 0
                            ' Rows flagged "1" split the schedule into sections, and ttt3 sums
                            ' column 6 since the last flagged row. Because the flag test runs
                            ' before a row's own value is added, a flagged row's value counts
                            ' toward the section after it. For flagged rows valued 50 and 30 with
                            ' a row of 40 between them, the first row ends as "90" and the second
                            ' starts with "90".
                            For iki = 0 To DDYVGCH - 1
                                If ThtTHtThffghf(iki, 9) = "1" Then
                                    ThtTHtThffghf(iki, 9) = CStr(ttt3)
                                    ' A previous flagged row still holding "0" is overwritten with
                                    ' the new sum. One that already holds a sum gets " - " plus
                                    ' the new sum appended, such as "90 - 70", unless the new sum
                                    ' is 0.
                                    If ThtTHtThffghf(ghtFRT, 9) <> "" Then
                                        If ThtTHtThffghf(ghtFRT, 9) = "0" Then
                                            ThtTHtThffghf(ghtFRT, 9) = CStr(ttt3)
                                        Else
                                            If ttt3 <> 0 Then
                                                ThtTHtThffghf(ghtFRT, 9) = ThtTHtThffghf(ghtFRT, 9) + " - " + CStr(ttt3)
                                            Else
                                                ThtTHtThffghf(ghtFRT, 9) = ThtTHtThffghf(ghtFRT, 9)
                                            End If
                                        End If
                                    Else
                                        ' A previous row with an empty column 9 only gets the sum
                                        ' when the sum is non-zero and that row has a number in
                                        ' column 1.
                                        If ttt3 <> 0 And ThtTHtThffghf(ghtFRT, 1) <> "" Then
                                            ThtTHtThffghf(ghtFRT, 9) = CStr(ttt3)
                                        End If
                                    End If
                                    ghtFRT = iki
                                    ttt3 = 0
                                End If
                                ' A row adds to the sum if it is "Ответвление от опоры" with a
                                ' value, or if it has a real column 6 value and column 3 is not
                                ' "--//--". Other branch rows are therefore excluded.
                                If (ThtTHtThffghf(iki, 2) = "Ответвление от опоры" And ThtTHtThffghf(iki, 6) <> "--//--") Or
                                                    (ThtTHtThffghf(iki, 6) <> "--//--" And
                                                     ThtTHtThffghf(iki, 6) <> "" And
                                                     ThtTHtThffghf(iki, 3) <> "--//--") Then
                                    ttt3 = ttt3 + CDbl(ThtTHtThffghf(iki, 6))
                                End If
                            Next
                        Catch ex As Exception

                        End Try


                        Dim RERFWERER As Object = New Object()
                        Dim WORD As Object = New Object()
                        Dim WORDBOOK As Object = New Object()
                        ' Set to 1 only when this handler started Word itself, so that Word is
                        ' quit on cancel or error. An instance that was already running is left
                        ' open.
                        Dim ОбычнаяСсылкаНаДокВорд = 0
                        Try
                            ' The template in Form1.put takes precedence over the copy in the
                            ' program's Файлы folder. If neither exists, the handler stops with a
                            ' message.
                            If File.Exists(Form1.put + "Ведомость опор.docx") = True Then
                                Try
                                    ' GetObject attaches to a running Word, and CreateObject is
                                    ' the fallback when none is running.
                                    WORD = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    WORD = CreateObject("Word.Application")
                                    ОбычнаяСсылкаНаДокВорд = 1
                                End Try
                                WORDBOOK = WORD.Documents.Open(Form1.put + "Ведомость опор.docx")
                            Else
                                If File.Exists(Application.StartupPath + "\Файлы\" + "Ведомость опор.docx") = True Then
                                    Try
                                        WORD = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        WORD = CreateObject("Word.Application")
                                        ОбычнаяСсылкаНаДокВорд = 1
                                    End Try
                                    WORDBOOK = WORD.Documents.Open(Application.StartupPath + "\Файлы\" + "Ведомость опор.docx")
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo KonecVedomosti
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo KonecVedomosti
                        End Try

                        ' The progress window is finished and closed before the save dialog
                        ' appears, so it does not cover the dialog.
                        For hgfhfghf = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Try
                            Form4.Close()
                        Catch ex As Exception
                        End Try

                        ' Word stays hidden while the table is filled and is shown only after
                        ' saving or cancelling.
                        WORD.Visible = False
                        Try

                        SaveFileDialog1.FileName = "Ведомость опор"
                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                            ' Rows 1 and 2 of the template's first table are left as they are, and
                            ' data starts at row 3. The table grows by one row whenever the index
                            ' passes its current row count.
                            Dim Int_or_A = 3 'Это счетчик строк, а то у меня а и в одинаковые, поэтому бужет Int
                            RERFWERER = WORDBOOK.Tables(1)
                            Dim ttt1 As Integer = 0
                            Dim ttt2 As Integer = 0
                            For GKGJG = 0 To DDYVGCH - 1

                                If Int_or_A > RERFWERER.Rows.Count Then
                                    RERFWERER.Rows.Add()
                                End If
                                RERFWERER.Cell(Int_or_A, 1).Range.Text = ThtTHtThffghf(GKGJG, 1)
                                RERFWERER.Cell(Int_or_A, 2).Range.Text = ThtTHtThffghf(GKGJG, 2)
                                RERFWERER.Cell(Int_or_A, 3).Range.Text = ThtTHtThffghf(GKGJG, 3)
                                RERFWERER.Cell(Int_or_A, 4).Range.Text = ThtTHtThffghf(GKGJG, 4)

                                ' Counts poles as rows with a real column 4 value. Header rows
                                ' (empty) and branch rows ("--//--") are not counted.
                                If ThtTHtThffghf(GKGJG, 4) <> "" And ThtTHtThffghf(GKGJG, 4) <> "--//--" Then
                                    ttt1 = ttt1 + 1
                                End If


                                ' Sums column 5 as whole numbers. A value that CInt cannot convert
                                ' is skipped without stopping the loop.
                                If ThtTHtThffghf(GKGJG, 5) <> "" And ThtTHtThffghf(GKGJG, 5) <> "--//--" Then
                                    Try
                                        ttt2 = ttt2 + CInt(ThtTHtThffghf(GKGJG, 5))
                                    Catch ex As Exception

                                    End Try

                                End If

                                ' Array column 9 (section sums) goes to table column 7, and array
                                ' column 8 (catalogue pick) goes to table column 8.
                                RERFWERER.Cell(Int_or_A, 5).Range.Text = ThtTHtThffghf(GKGJG, 5)
                                RERFWERER.Cell(Int_or_A, 6).Range.Text = ThtTHtThffghf(GKGJG, 6)
                                RERFWERER.Cell(Int_or_A, 7).Range.Text = ThtTHtThffghf(GKGJG, 9)
                                RERFWERER.Cell(Int_or_A, 8).Range.Text = ThtTHtThffghf(GKGJG, 8)

                                Int_or_A = Int_or_A + 1
                            Next

                            Try
                                ' The stamp is filled after the table so that the saved file
                                ' includes it. A failure here does not stop the save.
                                Form1.SHTAMPZapoln(WORDBOOK, 1)
                            Catch ex As Exception

                            End Try

                            ' The document is saved under the chosen name, and the template file
                            ' itself is not written to.
                            WORDBOOK.SaveAs(SaveFileDialog1.FileName)
                            WORDBOOK.Activate()

                            WORD.Visible = True

                            MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!" + vbCr + "Количество опор: " + CStr(ttt1) + " шт." + vbCr + "Количество стоек: " + CStr(ttt2) + " шт.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        Else
                            ' On cancel, the template document is closed, and Word is quit only if
                            ' this handler started it.
                            WORDBOOK.Close()
                            WORD.Visible = True
                            If ОбычнаяСсылкаНаДокВорд = 1 Then
                                WORD.Quit()
                            End If
                        End If
                        Catch ex As Exception
                            ' Any failure while filling or saving is reported with its message.
                            ' The document is then closed without saving, and Word is quit only if
                            ' this handler started it.
                            MsgBox("Ведомость опор НЕ сформирована: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Try
                                WORD.Visible = True
                                WORDBOOK.Close(False)
                                If ОбычнаяСсылкаНаДокВорд = 1 Then
                                    WORD.Quit()
                                End If
                            Catch ex2 As Exception
                            End Try
                        End Try
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
' Reached when the template is missing or Word cannot be opened. It skips the rest and goes to
' closing the progress window.
KonecVedomosti:
        Catch ex As Exception

        End Try
        ' Form4 was already closed in the Word path, so this second close is guarded by its own
        ' Try.
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
