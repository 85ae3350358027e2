' Rebuilds the wires and ground cables of one anchor section of an overhead-line profile drawn in
' AutoCAD, using the current positions of its pole blocks and the pole chosen in
' ToolStripComboBox1. After checking AutoCAD, the profile document and the user's consent, it
' finds the anchor poles (row 4 equal to "А") that bound the selected pole in
' Механика.DataGridView2P. In that grid poles sit in odd columns and each span sits in the even
' column between two poles. An intermediate anchor pole is handled as two sections, one after the
' other. For each section it refreshes coordinates, span lengths, heights and pickets in the grid
' and in block attributes, recomputes anchor-to-anchor distances and ruling spans, and updates
' annotation blocks. It then writes pickets into the wire table, runs the stress check, deletes
' the old wire polylines in the section and draws new parabolic ones, so the steps depend on the
' values earlier steps wrote.
Imports System.Text.RegularExpressions

Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toolbar handler that redraws the section around the selected pole. Every failure either
    ''' shows a message and returns, or is swallowed by a local Try so the remaining steps still
    ''' run; the outer Catch turns anything left into the "poles deleted" message.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            Dim prAcadAppStart As Integer
            prAcadAppStart = 0
            'Проверяем, работает ли Автокад, если работает переходим к следующему шагу, если нет - выходим из процедуры.
            Form1.FunCADminus(prAcadAppStart, AcadApp)
            ' FunCADminus gets the flag together with AcadApp, and a value of 1 after the call
            ' ends the handler before any drawing access.
            If prAcadAppStart = 1 Then Exit Sub
            'проверяем, что активным документом является профиль опоры
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                ' Activating the stored profile document throws when that document is gone, which
                ' is the only signal used here that the profile was closed.
                MsgBox("Профиль был закрыт!", 16 + 4096, "Ошибка")
                Exit Sub
            End Try


            Dim text11 As String
            Dim varValue As Integer
            Dim Caption1 As String
            text11 = "Вы уверены, что хотите ПЕРЕСТРОИТЬ провода/тросы в анкерном пролёте???"
            varValue = MsgBoxStyle.YesNoCancel
            Caption1 = "Сообщение"

            ' TopMostMsg is added to the style so the question stays above the AutoCAD window; the
            ' Yes/No/Cancel answer decides whether anything is changed.
            Dim Result1 As Integer = MsgBox(text11, varValue + 32 + TopMostMsg, Caption1)
            ' The empty Then branch means every answer listed here leaves the drawing untouched,
            ' and only the remaining answer (Yes) reaches the Else branch.
            If Result1 = vbNo Or Result1 = vbCancel Or Result1 = vbAbort Or Result1 = vbIgnore Then
            Else

                'проверка расчета габарита
                Try
                    Механика.DataGridView9P.CurrentCell = Nothing
                    ' PROVERKIRASCHETALINIA reports problems through this text; any non-empty text
                    ' aborts before the grid or drawing is touched, and clearing CurrentCell first
                    ' ends any cell edit in progress on DataGridView9P.
                    Dim text_err = ""
                    Механика.PROVERKIRASCHETALINIA(text_err)
                    If text_err <> "" Then
                        MsgBox(text_err, 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                ' The form caption works as a progress indicator and is set back to "Редактор
                ' опоры" only when the whole rebuild finishes.
                Text = "Идет процесс корректировки профиля!!!"


                Dim vozvrat As Integer
                Dim vozvrat_1 As Integer
                Dim vozvrat_2 As Integer
                ' Converts the combo position to the grid column of the selected pole. Poles
                ' occupy odd columns, so index 0 gives column 1 and index 2 gives column 5.
                Dim vozvrat_3 As Integer = ToolStripComboBox1.SelectedIndex * 2 + 1

                ' GlobPicket holds the second "^" part of row 16's Tag from the section's starting
                ' anchor. It is written into every interior pole of the section and later split on
                ' "*" for the wire table.
                Dim GlobPicket = ""
                ' Xg_otmetki and Xg_otmetki2 are the left and right anchor X positions in drawing
                ' units, each shifted 0.1 to the left. They bound which old wire polylines get
                ' deleted.
                Dim Xg_otmetki As Double = 0
                Dim Xg_otmetki2 As Double = 0
                ' Keeps the selected pole's X between the two passes of an intermediate anchor, so
                ' the second section starts exactly where the first one ended.
                Dim Xg_staroe_opory As Double = 0

                ' Two passes are made only when the selected pole is neither the first nor the
                ' last entry and ComboBox4 marks it as an anchor. In that case the first pass
                ' draws the section to its left and the second pass the section to its right.
                Dim kolvo_opor_s_provodami As Integer = 1
                If ToolStripComboBox1.SelectedIndex = 0 Or ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                    kolvo_opor_s_provodami = 1
                Else
                    If ComboBox4.Text = "А" Then
                        kolvo_opor_s_provodami = 2
                    Else
                        kolvo_opor_s_provodami = 1
                    End If
                End If


                ' Insertion point of the first pole block (column 1). Pickets are measured from
                ' this X, so every pole's chainage is its distance from the start of the profile.
                Dim TTT14 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(1, 0).Tag)
                Dim TEXT214 = TTT14.Insertionpoint

                ' vozvrat_1 and vozvrat_2 are the left and right anchor columns of the current
                ' section. They are declared outside this loop, so a search that finds nothing
                ' keeps the value from the previous pass.
                For jgh = 1 To kolvo_opor_s_provodami

                    Try
                        If kolvo_opor_s_provodami = 1 Then
                            If ToolStripComboBox1.SelectedIndex = 0 Or ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                                '=====================================находим баланс пролёта для первой/последней опоры
                                '------------------------------------ищем опору вдоль прямой от начала проф до опоры
                                If ToolStripComboBox1.SelectedIndex = 0 Then
                                    Try
                                        ' Scans only pole columns to the right of the selected
                                        ' pole and stops at the first anchor found, which closes
                                        ' the section on the right.
                                        For i = vozvrat_3 + 2 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                                            'если нашли стойку
                                            If Механика.DataGridView2P(i, 4).Value = "А" Then
                                                vozvrat_2 = i
                                                ' The 0.1 shift puts the delete window's bounds just
                                                ' left of each anchor. A polyline that starts at the
                                                ' left anchor falls inside it, while one that starts
                                                ' at the right anchor (belonging to the next
                                                ' section) lies 0.1 past the upper bound and
                                                ' survives.
                                                Xg_otmetki2 = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                                Exit For
                                            End If
                                        Next
                                        ' When the first pole is selected, the section always
                                        ' starts at column 1 whether or not that pole is marked as
                                        ' an anchor.
                                        vozvrat_1 = 1 ' положение первой опоры
                                        Xg_otmetki = CDbl(Механика.DataGridView2P(1, 6).Tag) - 0.1

                                        ' Row 16's Tag is expected as "left^right". Index 1 throws
                                        ' when there is no "^", and the surrounding Try then
                                        ' leaves GlobPicket empty.
                                        Dim MASKEY As String() = Механика.DataGridView2P(1, 16).Tag.Split("^")
                                        GlobPicket = MASKEY(1)
                                    Catch ex As Exception
                                    End Try
                                End If

                                If ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then
                                    Try
                                        ' When the last pole is selected, the section always ends
                                        ' at the last column, and only its left anchor is searched
                                        ' for.
                                        vozvrat_2 = Механика.DataGridView2P.ColumnCount - 1 'положение последней опоры
                                        Xg_otmetki2 = CDbl(Механика.DataGridView2P(Механика.DataGridView2P.ColumnCount - 1, 6).Tag) - 0.1
                                        ' Walks left from the pole before the selected one down to
                                        ' column 1, taking the nearest anchor and its picket as
                                        ' the section start.
                                        For i = vozvrat_3 - 2 To 1 Step -2
                                            'если нашли стойку
                                            If Механика.DataGridView2P(i, 4).Value = "А" Then
                                                vozvrat_1 = i
                                                Xg_otmetki = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                                Dim MASKEY As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                                GlobPicket = MASKEY(1)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            Else

                                ' An ordinary intermediate pole lies inside one section, so both
                                ' neighbours are searched: the first anchor to the right and the
                                ' first anchor to the left.
                                Try
                                    '------------------------------------ищем АЛ-у вдоль прямой от начала проф до опоры в положительном направлении
                                    For i = vozvrat_3 + 2 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                                        'если нашли стойку
                                        If Механика.DataGridView2P(i, 4).Value = "А" Then
                                            vozvrat_2 = i
                                            Xg_otmetki2 = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                            Exit For
                                        End If
                                    Next
                                    '------------------------------------ищем АЛ-у вдоль прямой от начала проф до опоры в отрицательном направлении
                                    For i = vozvrat_3 - 2 To 1 Step -2
                                        'если нашли стойку
                                        If Механика.DataGridView2P(i, 4).Value = "А" Then
                                            vozvrat_1 = i
                                            Xg_otmetki = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                            Dim MASKEY As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                            GlobPicket = MASKEY(1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            '=========точки вставки начала и конца по оси Х
                        Else

                            '=========определяемся с нулевой гориз.координатой для первого проводника
                            If jgh = 1 Then
                                Try
                                    ' First pass for an intermediate anchor: the selected pole
                                    ' itself is the right end, and only the left anchor is
                                    ' searched for.
                                    vozvrat_2 = vozvrat_3
                                    Xg_otmetki2 = CDbl(Механика.DataGridView2P(vozvrat_2, 6).Tag) - 0.1
                                    Xg_staroe_opory = Xg_otmetki2
                                    For i = vozvrat_3 - 2 To 1 Step -2
                                        'если нашли стойку
                                        If Механика.DataGridView2P(i, 4).Value = "А" Then
                                            vozvrat_1 = i
                                            Xg_otmetki = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                            Dim MASKEY As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                            GlobPicket = MASKEY(1)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            ' Second pass: the left end is the selected pole, reusing its
                            ' remembered X. Its row 16 Tag was set to GlobPicket^GlobPicket during
                            ' the first pass, so GlobPicket keeps the same value here.
                            If jgh = 2 Then
                                '------------------------------------ищем АЛ-у вдоль прямой от начала проф до опоры в положительном направлении
                                Try
                                    For i = vozvrat_3 + 2 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                                        'если нашли стойку
                                        If Механика.DataGridView2P(i, 4).Value = "А" Then
                                            vozvrat_2 = i
                                            Xg_otmetki2 = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                            Exit For
                                        End If
                                    Next
                                    vozvrat_1 = vozvrat_3
                                    Xg_otmetki = Xg_staroe_opory

                                    Dim MASKEY As String() = Механика.DataGridView2P(vozvrat_1, 16).Tag.Split("^")
                                    GlobPicket = MASKEY(1)
                                Catch ex As Exception
                                End Try
                            End If

                        End If
                    Catch ex As Exception
                    End Try


                    ' A zero column means no anchor was found on one side, so there is no closed
                    ' section to redraw.
                    If vozvrat_1 = 0 Or vozvrat_2 = 0 Then

                        MsgBox("Для опоры д.б. анкерный пролёт!!!", 16 + 4096, "Ошибка")
                        Exit Sub
                    End If

                    Try

                        ' Visits each span of the section as the pair of pole columns jkl and
                        ' jkl+2. For example, anchors in columns 3 and 9 give the pairs 3–5, 5–7
                        ' and 7–9.
                        For jkl = vozvrat_1 To vozvrat_2 - 2 Step 2
                            ' Column row 0 Tags hold drawing handles of the pole blocks.
                            ' HandleToObject throws when a block was erased, and that lands in the
                            ' "poles deleted" message below.
                            Dim ocmov = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(jkl, 0).Tag)

                            'ищем опоры
                            Dim TTT22 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(jkl + 2, 0).Tag)

                            ' Insertion points are X,Y arrays in drawing units. The span length in
                            ' row 8 of the span column is their X difference times MASHg, and
                            ' suspension heights are Y times MASHv plus the base value in
                            ' Механика.TextBox18.
                            Dim TEXT22 = ocmov.Insertionpoint
                            Dim TEXTOCNOV = TTT22.Insertionpoint
                            Dim TEXTMAS = ocmov.GetAttributes
                            Dim TEXTFR_block = ocmov.getdynamicblockproperties
                            Dim TEXTFR = TTT22.GetAttributes
                            Dim TEXTOCNOV_block = TTT22.getdynamicblockproperties

                            Механика.DataGridView2P(jkl, 6).Tag = TEXT22(0)
                            Механика.DataGridView2P(jkl + 1, 8).Value = Format((TEXTOCNOV(0) * MASHg) - (TEXT22(0) * MASHg), "0.00")

                            'назначаем рабочий вес ПЛ
                            Механика.DataGridView2P(jkl, 14).Tag = CStr(CDbl(TEXTFR_block(5).value) * MASHv)

                            'назначаем высоту подвеса
                            Механика.DataGridView2P(jkl, 12).Value = Format(TEXT22(1) * MASHv + CDbl(Механика.TextBox18.Text), "0.00")

                            '=====================================расставляем пикеты в линии

                            If jkl <> vozvrat_1 Then
                                Механика.DataGridView2P(jkl, 16).Tag = GlobPicket + "^" + GlobPicket
                            End If
                            ' The right end of the last span is the section's right anchor. Only
                            ' here is the right pole's own data refreshed, because every other
                            ' right pole is refreshed as the left pole of the next span.
                            If jkl = vozvrat_2 - 2 Then
                                Механика.DataGridView2P(jkl + 2, 6).Tag = TEXTOCNOV(0)

                                'назначаем рабочий вес ПЛ
                                Механика.DataGridView2P(jkl + 2, 14).Tag = CStr(CDbl(TEXTOCNOV_block(5).value) * MASHv)

                                'назначаем высоту подвеса
                                Механика.DataGridView2P(jkl + 2, 12).Value = Format(TEXTOCNOV(1) * MASHv + CDbl(Механика.TextBox18.Text), "0.00")

                                ' Picket rule for the right anchor. Inside a two-pass run, the
                                ' first pass overwrites both halves, and the second pass and
                                ' single sections replace only the left half. This keeps the
                                ' picket that belongs to the neighbouring section on the right
                                ' side.
                                If kolvo_opor_s_provodami = 2 Then
                                    If jgh = 2 Then
                                        Dim MASKEY44 = Механика.DataGridView2P(jkl + 2, 16).Tag.ToString.Split(New Char() {"^"c})
                                        If MASKEY44.Length = 2 Then
                                            Механика.DataGridView2P(jkl + 2, 16).Tag = GlobPicket + "^" + MASKEY44(1)
                                        End If
                                    Else
                                        Механика.DataGridView2P(jkl + 2, 16).Tag = GlobPicket + "^" + GlobPicket
                                    End If
                                Else
                                    ' Splitting on a Char array keeps empty parts, so a Tag
                                    ' without exactly one "^" is left unchanged.
                                    Dim MASKEY44 = Механика.DataGridView2P(jkl + 2, 16).Tag.ToString.Split(New Char() {"^"c})
                                    If MASKEY44.Length = 2 Then
                                        Механика.DataGridView2P(jkl + 2, 16).Tag = GlobPicket + "^" + MASKEY44(1)
                                    End If
                                End If
                            End If

                            '--------------расставляем пикеты стоек
                            Dim picketG = ""
                            Try

                                Dim PRED1 = ""
                                Dim shirina_profilia1 = 0.0
                                Dim smeh_PRED As Double = 0.0
                                ' The text picket of the first pole is the reference. An empty
                                ' value leaves picketG empty, and no picket is written for this
                                ' span.
                                PICKET0 = Механика.DataGridView2P.Item(1, 1).Value

                                If PICKET0 <> "" Then
                                    Dim Pattern As String = PICKET0
                                    ' Collects the digit runs of the reference picket. Exactly two
                                    ' runs are needed below, for example "ПК12+34" gives "12" and
                                    ' "34".
                                    Dim asd As String() = (From M As Match In Regex.Matches(Pattern, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()

                                    ' Everything before the first digit run is kept as a prefix
                                    ' and reattached to each new picket.
                                    PRED1 = PICKET0.Substring(0, PICKET0.IndexOf(asd(0)))
                                    If asd.Length = 2 Then
                                        '============если две единицы измерения, то четыре знака
                                        If asd(1).Length = 2 Then
                                            ' With a two-digit second part, the reference becomes
                                            ' one number: "ПК12+34" gives 12*100+34 = 1234. A pole
                                            ' 250.6 units to the right gives 1484.6, which rounds
                                            ' to 1485 and is written as "ПК14+85".
                                            smeh_PRED = (asd(0)) * 100 + asd(1)
                                            shirina_profilia1 = (TEXTOCNOV(0) - TEXT214(0)) * MASHg
                                            ' Rounding happens once, away from zero. The hundreds
                                            ' part comes from Fix of the rounded value divided by
                                            ' 100, and the remainder is formatted as two digits,
                                            ' so 1405 becomes "14+05".
                                            picketG = PRED1 + CStr(Fix(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) / 100)) + "+" + Format(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) - Fix(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) / 100) * 100, "00")
                                        End If
                                        '============если три единицы измерения, то 6 знаков
                                        If asd(1).Length = 3 Then
                                            ' Same scheme for a three-digit second part:
                                            ' 12*1000+345 plus 250.6 gives 12595.6, which rounds
                                            ' to 12596 and prints as "12+596" after the prefix.
                                            smeh_PRED = (asd(0)) * 1000 + asd(1)
                                            shirina_profilia1 = (TEXTOCNOV(0) - TEXT214(0)) * MASHg

                                            picketG = PRED1 + CStr(Fix(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) / 1000)) + "+" + Format(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) - Fix(Math.Round(smeh_PRED + shirina_profilia1, MidpointRounding.AwayFromZero) / 1000) * 1000, "000")
                                        End If
                                    End If
                                End If

                            Catch ex As Exception
                            End Try

                            '--------------------------------
                            Try
                                ' The new picket goes both into the grid's row 1 for the right
                                ' pole and into attribute 3 of that pole's block.
                                If picketG <> "" Then
                                    Механика.DataGridView2P(jkl + 2, 1).Value = picketG
                                    TEXTFR(3).TextString = picketG
                                End If
                            Catch ex As Exception
                            End Try

                            '--------------------------------
                            Try
                                ' Interior poles copy their refreshed row 16 Tag into attribute 9.
                                ' The left anchor's attribute is left as it is because its Tag was
                                ' not rewritten.
                                If jkl <> vozvrat_1 Then
                                    TEXTMAS(9).TextString = Механика.DataGridView2P(jkl, 16).Tag
                                End If
                                If jkl = vozvrat_2 - 2 Then
                                    TEXTFR(9).TextString = Механика.DataGridView2P(jkl + 2, 16).Tag
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                        MsgBox("Некоторые опоры были удалены, обновите профиль!!!", 16 + 4096, "Ошибка")
                        Exit Sub
                    End Try
                    '=====================================обновляем расстояния м/ф
                    Try
                        ' Recomputes, for the whole grid, the length of every anchor section and
                        ' the ruling span of its spans. It uses the span lengths just refreshed in
                        ' row 8.
                        Dim stroka126 As Double = 0
                        Dim stroka126_2 As Double = 0
                        Dim suma126 As Double = 0
                        Dim sumfil3 As Double = 0
                        Dim smen126 As Integer = 0

                        ' kartonki visits pole columns only. stroka126 takes the length of the
                        ' span to the right of that pole, and the last pole has no span to its
                        ' right, so the value is kept from before.
                        For kartonki = 1 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                            If kartonki + 1 <= Механика.DataGridView2P.ColumnCount - 1 Then
                                stroka126 = Механика.DataGridView2P(kartonki + 1, 8).Value
                            End If

                            ' Reaching an anchor closes the section that started at the previous
                            ' anchor smen126. A value of 0 in smen126 means no anchor has been
                            ' seen yet, so nothing is written.
                            If Механика.DataGridView2P(kartonki, 4).Value = "А" Then
                                If smen126 <> 0 Then
                                    ' Column 1 has only one neighbouring section and gets the
                                    ' length alone. Other anchors already hold the length of the
                                    ' section on their left and get "left/right", for example
                                    ' "350.0/420.0".
                                    If smen126 = 1 Then
                                        Механика.DataGridView2P(smen126, DISTANCE).Value = Format(stroka126_2, "0.0")
                                    Else
                                        Механика.DataGridView2P(smen126, DISTANCE).Value = Механика.DataGridView2P(smen126, DISTANCE).Value + "/" + Format(stroka126_2, "0.0")
                                    End If
                                    Механика.DataGridView2P(kartonki, DISTANCE).Value = Format(stroka126_2, "0.0")
                                    'вставляем поправку параболы обратно в столбик 9 из 8
                                    Try
                                        ' Ruling span = sqrt(sum of L³ / sum of L). Spans of 100
                                        ' and 200 give sqrt(9000000/300) ≈ 173.21, and this value
                                        ' is written into row 9 of each span column of the
                                        ' section.
                                        Dim H = Math.Sqrt(sumfil3 / stroka126_2)
                                        For csd = smen126 + 1 To kartonki - 1 Step 2
                                            Механика.DataGridView2P(csd, 9).Value = Format(H, "0.00")
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Resets the accumulators at every anchor, so each section sums
                                ' only its own spans. The span to the right of the anchor is added
                                ' just after this.
                                suma126 = stroka126_2
                                stroka126_2 = 0
                                sumfil3 = 0
                                smen126 = kartonki
                            End If
                            stroka126_2 = stroka126_2 + stroka126
                            sumfil3 = sumfil3 + stroka126 * stroka126 * stroka126
                        Next

                    Catch ex As Exception
                    End Try
                    '=====================================перестраиваем линии
                    Dim MASSOBL(10000) As Object
                    ' Second pass over the section's spans, updating the annotation blocks whose
                    ' handles are stored as text in attribute DISTANCE of each pole block.
                    Try
                        ' MASSOBL is indexed by the left pole column but stores the attributes of
                        ' the right pole's annotation block. The drawing loop later reads it with
                        ' the same index.
                        For jkl = vozvrat_1 To vozvrat_2 - 2 Step 2
                            Dim ocmov = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(jkl, 0).Tag)

                            'ищем опоры
                            Dim TTT22 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(jkl + 2, 0).Tag)


                            Dim TEXT22 = ocmov.Insertionpoint
                            Dim TEXTOCNOV = TTT22.Insertionpoint
                            Dim TEXTMAS = ocmov.GetAttributes
                            Dim TEXTFR_block = ocmov.getdynamicblockproperties
                            Dim TEXTFR = TTT22.GetAttributes
                            Dim TEXTOCNOV_block = TTT22.getdynamicblockproperties

                            Try
                                Try
                                    Dim atrib1 As Object = Nothing
                                    Dim block1 As Object = Nothing
                                    Dim vstavka1(2) As Double
                                    '==================================== расстояние м/ф для светового проёма

                                    '-----------------ищем расстояние м/ф в основной надстройке

                                    If jkl = vozvrat_1 Then
                                        ' Only the section's first pole has its own annotation
                                        ' block updated here. Every other pole's block is handled
                                        ' as the right end of some span.
                                        OTM = Механика.Activdoc99.HandleToObject(TEXTMAS(DISTANCE).TextString)

                                        '--------------------------------------------------------------------
                                        vstavka1 = OTM.InsertionPoint
                                        'получаем список атрибутов текста
                                        atrib1 = OTM.GetAttributes
                                        'получаем список динамических свойств блока
                                        block1 = OTM.GetDynamicBlockProperties

                                        '==================================перемещаем блок в точку вставки
                                        If block1(4).value = "1). Без бордюра" Then
                                            ' Which dynamic property holds the anchor point
                                            ' depends on the block's style text in property 4. The
                                            ' "Без бордюра" style is also moved so its insertion
                                            ' point matches the pole.
                                            OTM.Move(vstavka1, TEXT22)
                                            block1(2).value = TEXT22
                                        End If
                                        If block1(4).value = "5). С красными отметками" Then
                                            block1(18).value = TEXT22
                                        End If

                                        ' Writes the anchor-to-anchor distance computed above into
                                        ' attribute 9.
                                        atrib1(9).TextString = Механика.DataGridView2P(jkl, DISTANCE).Value ''пишем расст. м/ф в атрибут

                                        ' The selection call is wrapped so that any error it
                                        ' raises does not stop the field update that follows.
                                        Try
                                            Механика.Activdoc99.ActiveSelectionSet.Select(3)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            Dim TTTT As String
                                            TTTT = "_UPDATEFIELD "
                                            Dim YY As String
                                            ' Builds "_UPDATEFIELD (handent "<handle>")" plus two
                                            ' returns, so AutoCAD refreshes the fields of this one
                                            ' block through its command line.
                                            YY = "(handent " + """" + OTM.Handle + """" + ")"
                                            TTTT = TTTT + YY + vbCr
                                            Механика.Activdoc99.SendCommand(TTTT + vbCr) 'добавляем вторую команду
                                        Catch ex As Exception
                                        End Try

                                        ' Update makes the changed attributes and properties
                                        ' visible without waiting for the queued command.
                                        OTM.Update()

                                    End If

                                    '-----------------ищем расстояние м/ф в обычной надстройке
                                    OTM = Механика.Activdoc99.HandleToObject(TEXTFR(DISTANCE).TextString)


                                    '--------------------------------------------------------------------
                                    vstavka1 = OTM.InsertionPoint
                                    'получаем список динамических свойств блока
                                    block1 = OTM.GetDynamicBlockProperties
                                    'получаем список атрибутов текста
                                    atrib1 = OTM.GetAttributes

                                    '==================================перемещаем блок в точку вставки
                                    If block1(4).value = "1). Без бордюра" Then
                                        ' The right pole's annotation block is aligned to the
                                        ' right pole's insertion point in the same two
                                        ' style-dependent ways.
                                        OTM.Move(vstavka1, TEXTOCNOV)
                                        block1(2).value = TEXTOCNOV
                                    End If
                                    If block1(4).value = "5). С красными отметками" Then
                                        block1(18).value = TEXTOCNOV
                                    End If

                                    'заполняем массив, чтобы потом были атрибуты для текста (формирования строки заполнения таблицы расстояний м/ф)
                                    MASSOBL(jkl) = atrib1

                                    'расстояние между опорами
                                    block1(21).value = CDbl(Math.Abs(TEXTOCNOV(0) - TEXT22(0)) / 2)

                                    ' Attribute 4 shows "span length / ruling span" from rows 8
                                    ' and 9 of the span column, for example "120.00 / 173.21".
                                    atrib1(4).TextString = Механика.DataGridView2P(jkl + 1, 8).Value + " / " + Механика.DataGridView2P(jkl + 1, 9).Value
                                    atrib1(9).TextString = Механика.DataGridView2P(jkl + 2, DISTANCE).Value ''пишем расст. м/ф в атрибут
                                    atrib1(1).TextString = Механика.DataGridView2P(jkl + 2, 1).Value ''пишем пикет в атрибут

                                    ' Same field refresh as above, applied to the right pole's
                                    ' annotation block.
                                    Try
                                        Механика.Activdoc99.ActiveSelectionSet.Select(3)
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim TTTT As String
                                        TTTT = "_UPDATEFIELD "
                                        Dim YY As String
                                        YY = "(handent " + """" + OTM.Handle + """" + ")"
                                        TTTT = TTTT + YY + vbCr
                                        Механика.Activdoc99.SendCommand(TTTT + vbCr) 'добавляем вторую команду
                                    Catch ex As Exception
                                    End Try

                                    ' The inner Try blocks let a missing annotation block for one
                                    ' span skip only that span. Errors from the pole handles
                                    ' themselves reach the outer Catch and stop the handler.
                                    OTM.Update()
                                Catch ex As Exception
                                End Try

                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                        MsgBox("Некоторые опоры были удалены, обновите профиль!!!", 16 + 4096, "Ошибка")
                        Exit Sub
                    End Try
                    'проставляем стрелы провисания в таблицу проводов
                    Try
                        ' Rewrites field 16 of each wire's "^"-separated record in MASPROVODP
                        ' using the "*"-separated parts of GlobPicket, matched by row index. Wires
                        ' beyond the number of parts get an empty field.
                        For i = 0 To Механика.DataGridView8P.RowCount - 1
                            Dim str() = Механика.MASPROVODP(i).Split(New Char() {"^"c}) 'строка с разм. проводов в массиве
                            ' Splitting on a Char array keeps empty parts, so "a**b" gives three
                            ' entries and the middle wire receives an empty value.
                            Dim ARRAY = GlobPicket.Split(New Char() {"*"c})
                            '================

                            If ARRAY.Length > i Then
                                str(16) = ARRAY(i)
                            Else
                                str(16) = ""
                            End If
                            ' For the wire checked in column 3, the value is also shown in
                            ' DataGridView9P. MOZHNO is set to 1 around the assignment and reset
                            ' to 0 afterwards.
                            If Механика.DataGridView8P(3, i).Value = True Then
                                Механика.MOZHNO = 1
                                Механика.DataGridView9P(1, 8).Value = str(16)
                                Механика.MOZHNO = 0
                            End If

                            '================
                            Dim str1 As String = 0
                            ' Joins the fields back with "^", keeping the original field count and
                            ' order, so only field 16 changes.
                            For j = 0 To str.Length - 1
                                If j = 0 Then str1 = str(j)
                                If j <> 0 Then str1 = str1 + "^" + str(j)
                            Next
                            Механика.MASPROVODP(i) = str1
                        Next
                    Catch ex As Exception
                    End Try

                    '=================проверяем расстояния м/ф до проводов и тросов
                    Механика.RASCHETPROVOD1(vozvrat_1, vozvrat_2, vozvrat)

                    ' RASCHETPROVOD1 checks the rebuilt section between the two anchors. A result
                    ' of 1 in vozvrat stops the handler before any old polylines are deleted.
                    If vozvrat = 1 Then
                        MsgBox("Напряжение в проводе превышает допустимое!!!", 16 + 4096, "Сообщение")
                        Exit Sub
                    End If

                    'удаляем образы проводов под траверсой
                    Try
                        Dim pl0 = Nothing
                        Dim pl1 = Nothing
                        pl0 = Механика.Activdoc99.ModelSpace
                        ' Iterates the model space backwards because deleting an item shifts the
                        ' indexes of the items after it, while the ones still to visit are
                        ' unaffected.
                        For ijn = pl0.Count - 1 To 0 Step -1
                            If pl0.Item(ijn).ObjectName = "AcDb2dPolyline" Then
                                If pl0.Item(ijn).Layer = "Профиль ВЛ_Провод" Or pl0.Item(ijn).Layer = "Профиль ВЛ_Трос" Then


                                    Dim okr90 As Double() = pl0.Item(ijn).Coordinates

                                    ' Only the first vertex X is compared, so a polyline belongs
                                    ' to the section where it starts. With the 0.1 shift, spans
                                    ' starting at the left anchor are removed and spans starting
                                    ' at the right anchor are kept.
                                    If okr90(0) >= Xg_otmetki And okr90(0) <= Xg_otmetki2 Then
                                        pl0.Item(ijn).Delete()
                                    End If
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        ' Any failure while walking model space is reported as a closed profile
                        ' and ends the handler.
                        MsgBox("Профиль был закрыт!!!", 16 + 4096, "Сообщение")
                        Exit Sub
                    End Try


                    'проставляем высоту подвеса провода/троса и стрелу провисания провода/троса
                    Dim EXTR(2) As Double
                    Dim INSERT(2) As Double
                    Dim VISOTAS As Double
                    ' VISOTAS converts TextBox18 implicitly and throws if the text is not numeric.
                    VISOTAS = Механика.TextBox18.Text

                    '=====================================главный цикл для расстановки атрибутов
                    For kbm = vozvrat_1 To vozvrat_2 - 2 Step 2

                        Dim ocmov = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(kbm, 0).Tag)

                        Dim ocmov_2 = Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(kbm + 2, 0).Tag)


                        Dim atribut = ocmov.GetAttributes
                        Dim atribut2 = ocmov_2.GetAttributes
                        Dim block = ocmov.getdynamicblockproperties
                        Dim block2 = ocmov_2.getdynamicblockproperties
                        Dim tochka1 = ocmov.Insertionpoint
                        Dim tochka2 = ocmov_2.Insertionpoint

                        ' EXTR and INSERT are the left and right pole insertion points flattened
                        ' to Z = 0. Every polyline vertex is built from them.
                        EXTR(0) = tochka1(0)
                        EXTR(1) = tochka1(1)
                        EXTR(2) = 0

                        INSERT(0) = tochka2(0)
                        INSERT(1) = tochka2(1)
                        INSERT(2) = 0


                        'перебор проводов на опоре

                        Try
                            Dim stred_vr = 0.0
                            Dim shtiva = 0.0
                            Dim Дим_временный_массив = Nothing
                            Dim smeh = 0.0
                            Dim stroka_stred = ""
                            Dim stroka_stred2 = ""
                            Dim VISOTA = 0.0
                            Dim VISOTA2 = 0.0
                            Dim VISHS_pl = 0.0
                            Dim VISHS_tr = 0.0

                            Try
                                'находим отклонение проводов в 1-х если больше нуля то от точки крепления
                                '=======проверяем проводники в 1-й опоре
                                If atribut(11).TextString <> "" Then
                                    ' Attribute 11 gives an end offset. The left pole's value is
                                    ' kept only when positive and the right pole's only when
                                    ' negative, so both lower the computed suspension heights
                                    ' below.
                                    VISHS_pl = atribut(11).TextString
                                    If VISHS_pl < 0 Then VISHS_pl = 0
                                End If
                                '=======проверяем проводники во 2-й опоре
                                If atribut2(11).TextString <> "" Then
                                    VISHS_tr = atribut2(11).TextString
                                    If VISHS_tr > 0 Then VISHS_tr = 0
                                End If
                            Catch ex As Exception
                            End Try
                            ' Wire rows in DataGridView8P are matched by index i to the i-th "^"
                            ' part of the per-pole strings and to wire number i+1 in row 5.
                            For i = 0 To Механика.DataGridView8P.Rows.Count - 1 'пробегаем все провода (строки) на этой опоре

                                ' Only wires checked in column 0 are drawn, and unchecked ones
                                ' keep no polyline in this section.
                                If Механика.DataGridView8P(0, i).Value = True Then

                                    'назначение соотвтствующего уровня подвеса проводов без тросов
                                    If Механика.ComboBox50P.SelectedIndex = 0 Then
                                        ' ComboBox50P chooses a column pair 19+2n and 20+2n (n =
                                        ' 0…5) of the left pole. The i-th parts are used for
                                        ' stred_vr and shtiva.
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 19).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 20).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If
                                    If Механика.ComboBox50P.SelectedIndex = 1 Then
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 21).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 22).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If
                                    If Механика.ComboBox50P.SelectedIndex = 2 Then
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 23).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 24).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If
                                    If Механика.ComboBox50P.SelectedIndex = 3 Then
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 25).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 26).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If
                                    If Механика.ComboBox50P.SelectedIndex = 4 Then
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 27).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 28).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If


                                    If Механика.ComboBox50P.SelectedIndex = 5 Then
                                        Dim MASHHPODP() = Механика.DataGridView2P(kbm, 29).Value.ToString.Split(New Char() {"^"c})
                                        Dim MASVISOTP() = Механика.DataGridView2P(kbm, 30).Value.ToString.Split(New Char() {"^"c})
                                        'если способ крепления ВИС
                                        stred_vr = MASHHPODP(i)
                                        shtiva = MASVISOTP(i)
                                    End If

                                    'проверяем, что вставляемый провод присутствует в перевязке
                                    If Механика.DataGridView2P(kbm + 1, 7).Value.ToString.Contains(Механика.DataGridView8P(4, i).Value) Then

                                        ' A wire is listed in the sag strings only if its name
                                        ' from column 4 appears in the span's row 7 text. Cables
                                        ' ("Трос") and conductors go to separate " ; "-joined
                                        ' strings.
                                        If Механика.DataGridView8P(1, i).Value.ToString.Contains("Трос") Then
                                            If stroka_stred2 = "" Then
                                                stroka_stred2 = Format(stred_vr, "0.00")
                                            Else
                                                stroka_stred2 = stroka_stred2 + " ; " + Format(stred_vr, "0.00")
                                            End If

                                        Else
                                            If stroka_stred = "" Then
                                                stroka_stred = Format(stred_vr, "0.00")
                                            Else
                                                stroka_stred = stroka_stred + " ; " + Format(stred_vr, "0.00")
                                            End If
                                        End If
                                    End If

                                    '=============================находим пикеты проводов 1-й опоры и 2-й

                                    Try
                                        '==========================ищем пикеты проводов опоры 1
                                        Dim k As String() = Механика.DataGridView2P(kbm, 5).Tag.ToString.Trim("^"c).Replace("^", "*").Split(CChar("*"))

                                        '==========================ищем пикеты проводов опоры 2
                                        Dim k2 As String() = Механика.DataGridView2P(kbm + 2, 5).Tag.ToString.Trim("^"c).Replace("^", "*").Split(CChar("*"))
                                        Dim hpod_pl = 0.0
                                        Dim hpod_tr = 0.0
                                        ' Each matching group draws one polyline, so a wire number
                                        ' found in several groups is drawn once per group.
                                        For jk = 0 To k.Length / 4 - 1

                                            ' Row 5 Tag is a flat list split on both "^" and "*"
                                            ' (an empty side dropped), read in groups of four. Field 3 is the 1-based wire
                                            ' number, and field 1 is divided by 1000 before being
                                            ' added to the pole height in row 6. The end pole's
                                            ' list is read at the same group index.
                                            If k(jk * 4 + 3) = CStr(i + 1) Then

                                                ' The buffer holds 50001 values, which is room for
                                                ' 16667 vertices at one per span unit plus the end
                                                ' point. It is trimmed later to the used length.
                                                Dim MAS_OTRIS_TROS(50000) As Double
                                                Dim vozvr = 0
                                                Dim obsh As Object

                                                '=======================проверка проводов
                                                hpod_pl = CDbl(Механика.DataGridView2P(kbm, 6).Value) + k(jk * 4 + 1) / 1000 - VISHS_pl
                                                ' Suspension heights in span units: pole height from
                                                ' row 6 plus the fitting offset in millimetres
                                                ' divided by 1000, corrected by the end offsets read
                                                ' above.
                                                hpod_tr = CDbl(Механика.DataGridView2P(kbm + 2, 6).Value) + k2(jk * 4 + 1) / 1000 + VISHS_tr

                                                'проверяем опорные высоты
                                                Try
                                                    ' VISOTA and VISOTA2 keep the highest attachment at
                                                    ' each end over all wires. On the left, the offset
                                                    ' is added back so the value is measured without it.
                                                    If VISHS_pl = 0 Then
                                                        If hpod_pl > VISOTA Then VISOTA = hpod_pl
                                                    Else
                                                        If hpod_pl + VISHS_pl > VISOTA Then VISOTA = hpod_pl + VISHS_pl
                                                    End If

                                                    If VISHS_tr = 0 Then
                                                        If hpod_tr > VISOTA2 Then VISOTA2 = hpod_tr
                                                    Else
                                                        ' At the right anchor the offset is added back,
                                                        ' while at interior right poles it is applied once
                                                        ' more.
                                                        If kbm = vozvrat_2 - 2 Then
                                                            If hpod_tr - VISHS_tr > VISOTA2 Then VISOTA2 = hpod_tr - VISHS_tr
                                                        Else
                                                            If hpod_tr + VISHS_tr > VISOTA2 Then VISOTA2 = hpod_tr + VISHS_tr
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                '================end проверяем опорные высаты
                                                Try
                                                    ' Property 3 of each pole block ends up holding the
                                                    ' lowest wire height in drawing units. Wire 0 sets
                                                    ' the starting value and later wires can only lower
                                                    ' it.
                                                    If i = 0 Then
                                                        block(3).value = hpod_pl / MASHv
                                                        block2(3).value = hpod_tr / MASHv
                                                    Else

                                                        If block(3).value > hpod_pl / MASHv Then
                                                            block(3).value = hpod_pl / MASHv
                                                        End If
                                                        If block2(3).value > hpod_tr / MASHv Then
                                                            block2(3).value = hpod_tr / MASHv
                                                        End If
                                                    End If

                                                Catch ex As Exception
                                                End Try

                                                ' Chooses the end the curve is computed from, namely
                                                ' the higher end, comparing absolute heights in
                                                ' drawing units.
                                                If EXTR(1) + hpod_pl / MASHv >= INSERT(1) + hpod_tr / MASHv Then
                                                    ' smeh = L + 2·stred_vr·Δh/(L·shtiva), with Δh the
                                                    ' left-minus-right height. The parabola y = hpod_pl
                                                    ' − shtiva·x·(smeh−x)/(2·stred_vr) then drops
                                                    ' exactly Δh at x = L. With L=100, Δh=2,
                                                    ' stred_vr=50, shtiva=0.04, smeh = 150, so the
                                                    ' lowest point is at x=75 and y(100) = hpod_pl−2.
                                                    smeh = CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) + 2 * stred_vr * (EXTR(1) * MASHv + hpod_pl - (INSERT(1) * MASHv + hpod_tr)) / (CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) * shtiva)
                                                    ' One vertex per span unit from the left pole. X is
                                                    ' converted back to drawing units with MASHg and the
                                                    ' height with MASHv, relative to the left pole's Y.
                                                    For fff = 0 To CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) Step 1
                                                        MAS_OTRIS_TROS(vozvr) = EXTR(0) + fff / MASHg
                                                        MAS_OTRIS_TROS(vozvr + 1) = EXTR(1) + (hpod_pl - shtiva * fff * (smeh - fff) / (2 * stred_vr)) / MASHv
                                                        MAS_OTRIS_TROS(vozvr + 2) = 0
                                                        vozvr = vozvr + 3
                                                    Next
                                                    ' The closing vertex is placed exactly on the right
                                                    ' attachment point, which also covers the fractional
                                                    ' part of a span length such as 100.4.
                                                    MAS_OTRIS_TROS(vozvr) = EXTR(0) + CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) / MASHg
                                                    MAS_OTRIS_TROS(vozvr + 1) = INSERT(1) + hpod_tr / MASHv
                                                    MAS_OTRIS_TROS(vozvr + 2) = 0
                                                    vozvr = vozvr + 3
                                                    ' Trims the buffer so AddPolyline receives exactly
                                                    ' 3·n coordinates.
                                                    ReDim Preserve MAS_OTRIS_TROS(vozvr - 1)

                                                    Dim OBJ212 = Механика.Activdoc99.ModelSpace
                                                    ' The new polyline is then given a layer and colour
                                                    ' by wire type. These two layer names are the ones
                                                    ' the delete step searches.
                                                    obsh = OBJ212.AddPolyline(MAS_OTRIS_TROS) 'создаём отрисовку провода 

                                                    Дим_временный_массив = obsh

                                                    If Механика.DataGridView8P(1, i).Value.ToString.Contains("Трос") Then
                                                        Дим_временный_массив.Layer = "Профиль ВЛ_Трос"
                                                        Try

                                                            ' MAScolor stores colours as ARGB integers.
                                                            ' Button16.ForeColor is used to split them into R, G
                                                            ' and B for TrueColor, and entry 5 is used for every
                                                            ' cable.
                                                            If Механика.MAScolor(5, 1) <> "" Then
                                                                Механика.Button16.ForeColor = Color.FromArgb(Механика.MAScolor(5, 1))
                                                                Дим_временный_массив.TrueColor.SetRGB(Механика.Button16.ForeColor.R, Механика.Button16.ForeColor.G, Механика.Button16.ForeColor.B)
                                                            End If

                                                        Catch ex1 As Exception
                                                        End Try


                                                    Else
                                                        Дим_временный_массив.Layer = "Профиль ВЛ_Провод"
                                                        Try

                                                            ' ComboBox29P selects the conductor colour entry.
                                                            ' Index 2 gives entry 1 to the first wire and entry
                                                            ' 0 to the rest, and indexes 3–5 map to entries 2–4.
                                                            Dim sel12 = 0
                                                            If Механика.ComboBox29P.SelectedIndex = 0 Then sel12 = 0
                                                            If Механика.ComboBox29P.SelectedIndex = 1 Then sel12 = 1
                                                            If Механика.ComboBox29P.SelectedIndex = 2 Then
                                                                If i = 0 Then
                                                                    sel12 = 1
                                                                Else
                                                                    sel12 = 0
                                                                End If
                                                            End If
                                                            If Механика.ComboBox29P.SelectedIndex = 3 Then sel12 = 2
                                                            If Механика.ComboBox29P.SelectedIndex = 4 Then sel12 = 3
                                                            If Механика.ComboBox29P.SelectedIndex = 5 Then sel12 = 4
                                                            If Механика.MAScolor(sel12, 1) <> "" Then
                                                                Механика.Button16.ForeColor = Color.FromArgb(Механика.MAScolor(sel12, 1))
                                                                Дим_временный_массив.TrueColor.SetRGB(Механика.Button16.ForeColor.R, Механика.Button16.ForeColor.G, Механика.Button16.ForeColor.B)
                                                            End If
                                                        Catch ex1 As Exception
                                                        End Try

                                                    End If
                                                Else


                                                    ' Mirror case, with the right end higher. The same
                                                    ' formula is used with Δh taken right minus left,
                                                    ' and the heights are measured from the right pole's
                                                    ' Y.
                                                    smeh = CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) + 2 * stred_vr * (INSERT(1) * MASHv + hpod_tr - (EXTR(1) * MASHv + hpod_pl)) / (CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) * shtiva)
                                                    ' Counting fff down from L keeps the vertices
                                                    ' ordered left to right: x = L−fff starts at the
                                                    ' left pole, and fff = 0 lands on the right
                                                    ' attachment point.
                                                    For fff = CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) To 0 Step -1
                                                        MAS_OTRIS_TROS(vozvr) = EXTR(0) + (CDbl(Механика.DataGridView2P(kbm + 1, 8).Value) - fff) / MASHg
                                                        MAS_OTRIS_TROS(vozvr + 1) = INSERT(1) + (hpod_tr - shtiva * fff * (smeh - fff) / (2 * stred_vr)) / MASHv
                                                        MAS_OTRIS_TROS(vozvr + 2) = 0
                                                        vozvr = vozvr + 3
                                                    Next
                                                    ' Ends on the right pole's exact X. When L has a
                                                    ' fraction, the loop stops short of it (for L =
                                                    ' 100.5 the last step is 0.5).
                                                    MAS_OTRIS_TROS(vozvr) = INSERT(0)
                                                    MAS_OTRIS_TROS(vozvr + 1) = INSERT(1) + hpod_tr / MASHv
                                                    MAS_OTRIS_TROS(vozvr + 2) = 0
                                                    vozvr = vozvr + 3
                                                    ReDim Preserve MAS_OTRIS_TROS(vozvr - 1)
                                                    obsh = Механика.Activdoc99.ModelSpace.AddPolyline(MAS_OTRIS_TROS) 'создаём отрисовку провода 


                                                    Дим_временный_массив = obsh
                                                    '==========================меняем цвет в зависимости от типа проводов
                                                    If Механика.DataGridView8P(1, i).Value.ToString.Contains("Трос") Then
                                                        Дим_временный_массив.Layer = "Профиль ВЛ_Трос"
                                                        Try

                                                            If Механика.MAScolor(5, 1) <> "" Then
                                                                Механика.Button16.ForeColor = Color.FromArgb(Механика.MAScolor(5, 1))
                                                                Дим_временный_массив.TrueColor.SetRGB(Механика.Button16.ForeColor.R, Механика.Button16.ForeColor.G, Механика.Button16.ForeColor.B)
                                                            End If
                                                        Catch ex1 As Exception
                                                        End Try
                                                    Else
                                                        Дим_временный_массив.Layer = "Профиль ВЛ_Провод"
                                                        Try

                                                            Dim sel12 = 0
                                                            If Механика.ComboBox29P.SelectedIndex = 0 Then sel12 = 0
                                                            If Механика.ComboBox29P.SelectedIndex = 1 Then sel12 = 1
                                                            If Механика.ComboBox29P.SelectedIndex = 2 Then
                                                                If i = 0 Then
                                                                    sel12 = 1
                                                                Else
                                                                    sel12 = 0
                                                                End If
                                                            End If
                                                            If Механика.ComboBox29P.SelectedIndex = 3 Then sel12 = 2
                                                            If Механика.ComboBox29P.SelectedIndex = 4 Then sel12 = 3
                                                            If Механика.ComboBox29P.SelectedIndex = 5 Then sel12 = 4
                                                            If Механика.MAScolor(sel12, 1) <> "" Then
                                                                Механика.Button16.ForeColor = Color.FromArgb(Механика.MAScolor(sel12, 1))
                                                                Дим_временный_массив.TrueColor.SetRGB(Механика.Button16.ForeColor.R, Механика.Button16.ForeColor.G, Механика.Button16.ForeColor.B)
                                                            End If
                                                        Catch ex1 As Exception
                                                        End Try

                                                    End If
                                                End If

                                            End If
                                        Next

                                        '==================перезаполняем высоты подвеса центрального провода
                                        Try
                                            ' Property 7 of each pole receives the highest
                                            ' attachment found so far. Writing it after every wire
                                            ' leaves the overall maximum once the loop ends.
                                            block(7).value = VISOTA / MASHv
                                            block2(7).value = VISOTA2 / MASHv
                                        Catch ex As Exception
                                        End Try

                                    Catch ex As Exception
                                    End Try
                                End If
                            Next
                            Try
                                ' Attributes 7 and 8 of the right pole's annotation block
                                ' collected earlier get the conductor and cable sag strings. When
                                ' that block was not found, MASSOBL holds nothing and the Try
                                ' skips it.
                                Dim ob1 = MASSOBL(kbm)
                                ob1(7).TextString = stroka_stred
                            Catch ex As Exception
                            End Try
                            Try
                                Dim ob10 = MASSOBL(kbm)
                                ob10(8).TextString = stroka_stred2

                            Catch ex As Exception
                            End Try

                        Catch ex As Exception
                        End Try

                        'обновляем атрибуты блоков в чертеже
                        Try
                            ' Pushes the changed properties of both pole blocks to the drawing
                            ' once all wires of the span are processed.
                            ocmov.Update()
                            ocmov_2.Update()
                        Catch ex As Exception
                        End Try
                    Next

                Next

                Try
                    'обновляем текущие базы проводов
                    Dim EE As Integer
                    ' Clears the combo text and restores the same index so that the selected pole
                    ' is applied again with the rebuilt data.
                    EE = ToolStripComboBox1.SelectedIndex
                    ToolStripComboBox1.Text = Nothing
                    ToolStripComboBox1.SelectedIndex = EE
                Catch
                End Try


                Try
                    ' Refreshes the AutoCAD application window after all sections are drawn.
                    AcadApp.Update()
                Catch ex As Exception
                End Try
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim scr = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    scr.Height = rng.Next(100, 100)
                    scr.Show()
                Catch
                End Try

                ' The caption is restored only on this path; the early exits after it was changed
                ' leave the progress text in place.
                Text = "Редактор опоры"

            End If
        Catch
            ' Any exception not caught by an inner Try, including a failed pole handle lookup, is
            ' reported as deleted poles.
            MsgBox("Некоторые опоры были удалены, обновите профиль!!!", 16 + 4096, "Ошибка")
            Exit Sub
        End Try
    End Sub
End Class
