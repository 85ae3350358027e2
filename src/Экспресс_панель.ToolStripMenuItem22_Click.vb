' Places chainage blocks ("Пикетаж") and picket blocks ("Пикет") in the open CAD drawing along the
' main-line spans of the one overhead line chosen on this panel. The click handler checks the
' selection and the settings left by the Пикет dialog on Form1, loads the line's rows into
' DataGridView10 through MASSIVPAM, warns about repeated pole numbers, then walks the rows in
' order while keeping a running scaled chainage. Each main-line row adds its span length to that
' chainage, and a picket is dropped wherever the chainage passes a multiple of Form1.PICKETL *
' Form1.MASHTAB. The handler then clears the grid, zooms to the poles it met, and closes Form4
' through the Finish label.
Partial Class Экспресс_панель
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each failure path either jumps to Finish, which closes Form4, or shows a message first; the
    ''' Exit Sub after FunCAD is the one return that skips Finish.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        Try
            ' Exit Try leaves the outer Try, so control falls through to Finish and Form4 is
            ' closed without drawing anything.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If
            ' The pass keeps one running chainage, so it accepts a single line only.
            If linii > 1 Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If

            ' FunCAD receives s and may set it to 1, in which case the handler returns at once
            ' without reaching Finish.
            Dim s As Integer = 0
            Form1.FunCAD(s, Form1.AcadApp, Form1.Activdoc)
            If s = 1 Then
                Exit Sub
            End If

            Try
                Dim Пикеты As New Пикет
                ' The dialog's result is not checked; its choices are read back only through the
                ' Form1 fields tested below.
                If Пикеты.ShowDialog = DialogResult.OK Then
                End If
                ' MOZHNO equal to "0" ends the command quietly through Finish.
                If Form1.MOZHNO = "0" Then
                    GoTo Finish
                End If
                ' At least one mode is required: PICKET draws picket blocks on each span,
                ' PICKETAZH labels each pole with a chainage block.
                If Form1.PICKET = "0" And Form1.PICKETAZH = "0" Then
                    MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
                ' PICKETL is a string here, but later it takes part in multiplications and in
                ' Int() as a number, so a blank or zero value is rejected before any division by
                ' it.
                If Form1.PICKETL = "" Or Form1.PICKETL = "0" Then
                    MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try

            ' FunMASHTAB runs on the active document before any use of Form1.MASHTAB in the
            ' chainage arithmetic below.
            Form1.FunMASHTAB(Form1.Activdoc)



            ' MINMAS receives NACH, KON and l and may change them; the starting values 0 and
            ' 100000000 are the widest pole-number range, and l = 1 means the rows are filtered by
            ' pole number.
            Dim l As Integer = 0
            Dim NACH As Double
            Dim KON As Double
            NACH = 0
            KON = 100000000
            MINMAS(NACH, KON, l)
            ' A range whose start is above its end would let no row through, so the command stops
            ' here.
            If NACH > KON Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            Dim p As Integer = 0 '0-не Рисовали, либо не все опоры - на выходе
            Dim POVTORNI = ""
            ' centreT and centreK are reused: first as a small selection window, then as the start
            ' and end of the current span, and at the end as the zoom window.
            Dim centreT(2) As Double
            Dim centreK(2) As Double
            ' The bounding box of the pole points starts inverted, so the first pole met sets both
            ' its minimum and its maximum.
            Dim XMin As Double = 1000000000
            Dim XMAx As Double = -100000000
            Dim YMin As Double = 1000000000
            Dim YMAx As Double = -100000000
            Try
                Dim t As Integer = 0
                Dim prov = ""
                Dim yyy As Integer = 0
                Dim povtorni1 = ""
                ' From here on, every step reads the rows that MASSIVPAM(Namelinii) has put into
                ' DataGridView10.
                MASSIVPAM(Namelinii)
                Try
                    ' Duplicate pole numbers in column 3 are gathered into prov as " n " tokens;
                    ' the Contains test on the padded value keeps each number in the list only
                    ' once. Example: column 3 values 1, 2, 2, 3 give prov = " 2 ".
                    For x = 0 To DataGridView10.RowCount - 2
                        If prov.Contains(" " + DataGridView10(3, x).Value + " ") = False Then
                            Dim y1 As Integer = x + 1
                            Dim y2 As Integer = DataGridView10.RowCount - 1
                            For y = y1 To y2
                                If DataGridView10(3, x).Value = DataGridView10(3, y).Value Then
                                    prov = prov + " " + DataGridView10(3, x).Value + " "
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    ' An empty prov means no repeats, and drawing starts without asking.
                    If prov <> "" Then
                        Dim answer As String = ""
                        Dim style As MsgBoxStyle
                        Dim response As MsgBoxResult
                        style = MsgBoxStyle.YesNoCancel
                        prov = "На трассе: " + Namelinii + "-одинаковые опоры №:" + prov
                        answer = prov + Chr(13) + "Продолжить???"
                        Dim title As String = "Сообщение"
                        ' The value 32 adds the question icon to the Yes/No/Cancel buttons, and
                        ' TopMostMsg is added to the style as well.
                        response = MsgBox(answer, style + 32 + TopMostMsg, title)
                        ' Declining jumps to Scroll, which clears the grid; p is still 0 there, so
                        ' no zoom and no success message follow.
                        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                            GoTo Scroll
                        End If
                    End If

                Catch ex As Exception

                End Try
                ' nnn is the running chainage in drawing units, starting at Form1.NACH scaled by
                ' MASHTAB, and it grows by each span length below.
                Dim nnn As Double = Form1.NACH * Form1.MASHTAB
                ' nnn1 counts the whole pickets already passed at the start. Example: NACH 250,
                ' PICKETL 100, MASHTAB 1 give nnn = 250 and nnn1 = 2.
                Dim nnn1 As Integer = Int(nnn / (Form1.PICKETL * Form1.MASHTAB))
                ' NEXT_DISTANCE is the scaled chainage of the next picket to place: (nnn1 + 1) *
                ' PICKETL * MASHTAB, which is 300 in the example above.
                Dim NEXT_DISTANCE As Double = Form1.PICKETL * Form1.MASHTAB + nnn1 * Form1.PICKETL * Form1.MASHTAB
                Dim b As Integer
                ' Rows are taken in grid order, and this order is the order of the spans along the
                ' line, because the chainage is carried from row to row.
                For b = 0 To DataGridView10.RowCount - 1
                    Form4.ProgressBar1.PerformStep()
                    Dim d1 As Integer = 0
                    ' With the filter on, rows marked "-//-" in column 3 are skipped, and a row is
                    ' kept only if its column 38 value lies between NACH and KON inclusive.
                    If l = 1 Then 'проверяем только если есть выбор опор по номерам в массиве
                        If DataGridView10(3, b).Value <> "-//-" Then
                            If NACH <= DataGridView10(38, b).Value And KON >= DataGridView10(38, b).Value Then d1 = 1
                        End If
                    Else
                        d1 = 1
                    End If
                    If d1 = 1 Then
                        ' Only main-line rows add to the chainage, get blocks and widen the zoom
                        ' box; all other rows are passed over.
                        If DataGridView10(7, b).Value = "Магистральная линия" Then
                            ' Columns 11 and 12 hold the span's start and end points as coordinate
                            ' arrays; only the start point goes into the bounding box.
                            Dim centreT1 = DataGridView10(11, b).Value
                            Dim centreK1 = DataGridView10(12, b).Value
                            If centreT1(0) > XMAx Then XMAx = centreT1(0)
                            If centreT1(0) < XMin Then XMin = centreT1(0)
                            If centreT1(1) > YMAx Then YMAx = centreT1(1)
                            If centreT1(1) < YMin Then YMin = centreT1(1)
                            Dim Ugol1 = DataGridView10(1, b).Value 'Угол поворота
                            Dim Lin1 = DataGridView10(17, b).Value 'Длина пролета от опоры до опоры 
                            ' Chainage mode: an existing "Пикетаж" block at the pole is reused,
                            ' and otherwise a new one is inserted.
                            If Form1.PICKETAZH = "1" Then 'Рисование ПИКЕТАЖА
                                Dim nnn3 As Double = 0
                                Dim nnn33 As Double = 0
                                Dim Newobject1 As Object = Nothing
                                Dim s35 As Integer = 0
                                Try

                                    Dim centreT11(2) As Double
                                    Dim centreK11(2) As Double
                                    Dim noread2 As Object = Form1.Activdoc.SelectionSets

                                    ' SelectionSets.Add fails when the name already exists, so a
                                    ' leftover "Solnetia" set is deleted first.
                                    For Each nos As Object In noread2
                                        If nos.Name = "Solnetia" Then
                                            nos.Delete()
                                            Exit For
                                        End If
                                    Next
                                    ' The filter uses DXF group code 0 (entity type INSERT) and
                                    ' group code 2 (block name). In the pattern, "`*U*" matches
                                    ' anonymous block names starting with "*U", which is the form
                                    ' dynamic block references take.
                                    Dim FilterType1(1) As Short
                                    Dim FilterData1(1) As Object

                                    FilterType1(0) = 0
                                    FilterData1(0) = "insert"
                                    FilterType1(1) = 2
                                    FilterData1(1) = "Пикетаж,`*U*"
                                    noread2 = Form1.Activdoc.SelectionSets.Add("Solnetia")
                                    ' The search window spans 2 units on each side of the pole
                                    ' point.
                                    centreT(0) = centreT1(0) - 2
                                    centreT(1) = centreT1(1) - 2
                                    centreT(2) = 0
                                    centreK(0) = centreT1(0) + 2
                                    centreK(1) = centreT1(1) + 2
                                    centreK(2) = 0

                                    ' The view is zoomed to DISTANCE around the pole first,
                                    ' because a window selection only finds objects shown on
                                    ' screen; a failed zoom is ignored.
                                    Try
                                        centreT11(0) = centreT1(0) - DISTANCE
                                        centreT11(1) = centreT1(1) - DISTANCE
                                        centreT11(2) = 0
                                        centreK11(0) = centreT1(0) + DISTANCE
                                        centreK11(1) = centreT1(1) + DISTANCE
                                        centreK11(2) = 0
                                        Form1.Activdoc.Application.ZoomWindow(centreT11, centreK11)
                                    Catch ex As Exception

                                    End Try

                                    ' Mode 1 is a window selection between centreT and centreK,
                                    ' filtered by the two arrays.
                                    noread2.Select(1, centreT, centreK, FilterType1, FilterData1)
                                    For Each nos As Object In noread2

                                        ' EffectiveName is checked because an anonymous
                                        ' dynamic-block name does not say which block it came
                                        ' from; if several match, the last one in the set is kept.
                                        If nos.ObjectName = "AcDbBlockReference" Then
                                            If nos.EffectiveName = "Пикетаж" Then
                                                Newobject1 = nos
                                                s35 = 1
                                            End If

                                        End If
                                    Next

                                Catch ex As Exception

                                End Try
                                If s35 = 0 Then
                                    Try
                                        ' Insertion is tried up to three times: directly, then
                                        ' after Form1.InsertBlock1, then once more. If all three
                                        ' fail, the user is told to insert the block by hand and
                                        ' the whole command ends at Finish.
                                        Newobject1 = Form1.Activdoc.ModelSpace.InsertBlock(centreT1, "Пикетаж", 1, 1, 1, 0)
                                    Catch ex As Exception
                                        Try
                                            Form1.InsertBlock1()
                                            Newobject1 = Form1.Activdoc.ModelSpace.InsertBlock(centreT1, "Пикетаж", 1, 1, 1, 0)

                                        Catch ex1 As Exception
                                            Try
                                                Newobject1 = Form1.Activdoc.ModelSpace.InsertBlock(centreT1, "Пикетаж", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                GoTo Finish
                                            End Try
                                        End Try
                                    End Try


                                End If
                                ' Any failure while setting the layer or attributes is swallowed,
                                ' and the block stays as inserted.
                                Try
                                    Newobject1.layer = "ВЛ_Пикетаж"
                                    Dim acAttributes1 As Object = Newobject1.GetAttributes()
                                    Dim acAttributes2 As Object = Newobject1.GetDynamicBlockProperties()
                                    ' The label splits the chainage at the span start into whole
                                    ' pickets (nnn3) and a remainder (nnn33).
                                    nnn3 = Int(nnn / (Form1.PICKETL * Form1.MASHTAB))
                                    nnn33 = nnn - nnn3 * Form1.PICKETL * Form1.MASHTAB
                                    ' A remainder that rounds up to a full picket is carried over.
                                    ' Example: PICKETL 100, MASHTAB 1, nnn 399.7 give nnn3 = 3 and
                                    ' nnn33 = 99.7, which formats as "100"; the label then becomes
                                    ' 4 and "00".
                                    If Format(nnn33, "00") = Form1.PICKETL * Form1.MASHTAB Then
                                        nnn3 = nnn3 + 1
                                        nnn33 = 0
                                    End If
                                    Dim proverka = "00"
                                    ' A four-character PICKETL such as "1000" gets three digits
                                    ' after the plus sign instead of two.
                                    If Form1.PICKETL.Length = 4 Then
                                        proverka = "000"
                                    End If
                                    ' When dynamic property 4 is 1, it is set to 0 while the text
                                    ' is written and then set back to 1.
                                    If acAttributes2(4).value = 1S Then 'значит 1000.00 на самих блоках Пикетаж ВЛ
                                        acAttributes2(4).value = 0S
                                        acAttributes1(0).Textstring = Form1.TEKST & nnn3 & "+" & Format(nnn33 / Form1.MASHTAB, proverka)
                                        acAttributes2(4).value = 1S
                                    Else
                                        acAttributes1(0).Textstring = Form1.TEKST & nnn3 & "+" & Format(nnn33 / Form1.MASHTAB, proverka)
                                    End If

                                    ' Only a newly inserted block gets property 1 set: it becomes
                                    ' 10.0 when the pole's Y is above that of
                                    ' Lin1(1).InsertionPoint.
                                    If s35 = 0 Then
                                        Dim Insert11 = Lin1(1).InsertionPoint
                                        If centreT1(1) > Insert11(1) Then
                                            acAttributes2(1).value = 10.0
                                        End If

                                    End If

                                Catch ex As Exception


                                End Try


                            End If

                            ' If the span endpoints cannot be read, dl1 stays 0 and the chainage
                            ' does not advance for this row.
                            Dim dl1 As Double = 0
                            Try
                                centreT(0) = centreT1(0)
                                centreT(1) = centreT1(1)
                                centreT(2) = 0
                                centreK(0) = centreK1(0)
                                centreK(1) = centreK1(1)
                                centreK(2) = 0
                                ' The span length is the plane distance from start to end point.
                                ' After this line nnn holds the chainage at the span's end, which
                                ' the picket loops below need.
                                dl1 = Math.Sqrt((centreT(0) - centreK(0)) ^ 2 + (centreT(1) - centreK(1)) ^ 2)
                                nnn = nnn + dl1
                            Catch ex As Exception
                            End Try


                            ' Two pole block types are handled the same way; they differ only in
                            ' which column marks a pole drawn without its span.
                            If DataGridView10(0, b).Tag = "Блок_Опора_Нилед" Then
                                If Form1.PICKET = "1" And DataGridView10(6, b).Value <> "2. Только опора" Then
                                    Dim prom1(2) As Double
                                    Dim Ugli As Double = 0
                                    ' Both branches give the direction of the line from the span
                                    ' end (centreK) to its start (centreT). Under NanoCAD a
                                    ' temporary line is drawn to read its Angle, and that line is
                                    ' deleted again.
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim Newobject2 As Object = Form1.Activdoc.ModelSpace.AddLine(centreK, centreT)
                                            Dim Newobject3 As Object = Newobject2
                                            Ugli = Newobject3.Angle
                                            Newobject3.delete()
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        Ugli = Form1.Activdoc.Utility.AngleFromXAxis(centreK, centreT)
                                    End If
                                    Try
                                        ' A picket is also placed at the very start of the line,
                                        ' but only on the first main-line row (yyy = 0) and only
                                        ' when NACH is an exact multiple of PICKETL. NEXT_DISTANCE
                                        ' already points past it, so it is not placed twice.
                                        If yyy = 0 And Form1.NACH = Int(Form1.NACH / Form1.PICKETL) * Form1.PICKETL Then
                                            Dim Newobject4 As Object = Nothing
                                            Try
                                                Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                            Catch ex As Exception
                                                Try
                                                    Form1.InsertBlock1()
                                                    Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                                Catch ex1 As Exception
                                                    Try

                                                        Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                                    Catch ex2 As Exception
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                        GoTo Finish
                                                    End Try

                                                End Try

                                            End Try
                                            Try
                                                Newobject4.layer = "ВЛ_Пикет"
                                                Dim acAttributes3 As Object = Newobject4.GetAttributes()
                                                Dim acAttributes4 As Object = Newobject4.GetDynamicBlockProperties()
                                                acAttributes3(0).Textstring = Form1.TEKST & nnn1
                                                ' Every picket is turned by the span angle minus a
                                                ' right angle, so it stands across the line.
                                                acAttributes4(1).value = Ugli - 1.5707963267948966
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' The 0.000001 tolerance lets a picket that falls exactly on
                                    ' the span end be placed despite rounding. The loop runs once
                                    ' for each picket boundary inside this span.
                                    Do While (nnn >= NEXT_DISTANCE - 0.000001)
                                        Dim prom11 = 0.0
                                        ' prom11 is how far the span end lies beyond the picket,
                                        ' so (dl1 - prom11) / dl1 is the picket's fraction along
                                        ' the span from centreT. Example: a start chainage of 250
                                        ' and dl1 = 100 give nnn = 350; against NEXT = 300 that
                                        ' makes prom11 = 50 and a fraction of 0.5, the span
                                        ' midpoint.
                                        prom11 = nnn - NEXT_DISTANCE
                                        prom1(0) = (centreK(0) - centreT(0)) * (dl1 - prom11) / dl1 + centreT(0)
                                        prom1(1) = (centreK(1) - centreT(1)) * (dl1 - prom11) / dl1 + centreT(1)
                                        prom1(2) = 0.0
                                        ' The counter is raised before the label is written, so in
                                        ' the example the midpoint picket reads 3 and
                                        ' NEXT_DISTANCE moves on to 400.
                                        nnn1 = nnn1 + 1
                                        Dim Newobject4 As Object = Nothing
                                        Try
                                            Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Form1.InsertBlock1()
                                                Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)

                                            Catch ex1 As Exception
                                                Try

                                                    Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)

                                                Catch ex2 As Exception
                                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo Finish
                                                End Try
                                            End Try

                                        End Try
                                        Try
                                            Newobject4.layer = "ВЛ_Пикет"
                                            Dim acAttributes3 As Object = Newobject4.GetAttributes()
                                            Dim acAttributes4 As Object = Newobject4.GetDynamicBlockProperties()
                                            acAttributes3(0).Textstring = Form1.TEKST & nnn1
                                            acAttributes4(1).value = Ugli - 1.5707963267948966
                                        Catch ex As Exception

                                        End Try

                                        ' Advancing by one scaled picket length lets the loop stop
                                        ' once the next picket falls beyond this span.
                                        NEXT_DISTANCE = NEXT_DISTANCE + Form1.PICKETL * Form1.MASHTAB
                                    Loop

                                Else
                                    ' A span shown as only its pole gets no pickets, but those it
                                    ' passes are counted, so they are not put on the next span.
                                    Do While (nnn >= NEXT_DISTANCE - 0.000001)
                                        nnn1 = nnn1 + 1
                                        NEXT_DISTANCE = NEXT_DISTANCE + Form1.PICKETL * Form1.MASHTAB
                                    Loop
                                End If




                            End If


                            If DataGridView10(0, b).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                ' Here the "only pole" marker is a case-sensitive substring of
                                ' column 39, not an exact match on column 6 as for the other block
                                ' type.
                                If Form1.PICKET = "1" And DataGridView10(39, b).Value.ToString.Contains("только опора") = False Then
                                    Dim prom1(2) As Double
                                    Dim Ugli As Double = 0
                                    If Form1.progIDstr = "NanoCAD.Application" Then
                                        Try
                                            Dim Newobject2 As Object = Form1.Activdoc.ModelSpace.AddLine(centreK, centreT)
                                            Dim Newobject3 As Object = Newobject2
                                            Ugli = Newobject3.Angle
                                            Newobject3.delete()
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        Ugli = Form1.Activdoc.Utility.AngleFromXAxis(centreK, centreT)
                                    End If
                                    Try
                                        ' The same start-of-line picket rule as for the first
                                        ' block type applies here.
                                        If yyy = 0 And Form1.NACH = Int(Form1.NACH / Form1.PICKETL) * Form1.PICKETL Then
                                            Dim Newobject4 As Object = Nothing
                                            Try
                                                Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                            Catch ex As Exception
                                                Try
                                                    Form1.InsertBlock1()
                                                    Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                                Catch ex1 As Exception
                                                    Try

                                                        Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(centreT, "Пикет", 1, 1, 1, 0)
                                                    Catch ex2 As Exception
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                        GoTo Finish
                                                    End Try

                                                End Try

                                            End Try
                                            Try
                                                Newobject4.layer = "ВЛ_Пикет"
                                                Dim acAttributes3 As Object = Newobject4.GetAttributes()
                                                Dim acAttributes4 As Object = Newobject4.GetDynamicBlockProperties()
                                                acAttributes3(0).Textstring = Form1.TEKST & nnn1
                                                acAttributes4(1).value = Ugli - 1.5707963267948966
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' The interpolation here matches the first block type: each
                                    ' picket falls at fraction (dl1 - (nnn - NEXT_DISTANCE)) / dl1
                                    ' from the span start.
                                    Do While (nnn >= NEXT_DISTANCE - 0.000001)
                                        Dim prom11 = 0.0
                                        prom11 = nnn - NEXT_DISTANCE
                                        prom1(0) = (centreK(0) - centreT(0)) * (dl1 - prom11) / dl1 + centreT(0)
                                        prom1(1) = (centreK(1) - centreT(1)) * (dl1 - prom11) / dl1 + centreT(1)
                                        prom1(2) = 0.0
                                        nnn1 = nnn1 + 1
                                        Dim Newobject4 As Object = Nothing
                                        Try
                                            Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Form1.InsertBlock1()
                                                Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)

                                            Catch ex1 As Exception
                                                Try

                                                    Newobject4 = Form1.Activdoc.ModelSpace.InsertBlock(prom1, "Пикет", 1, 1, 1, 0)

                                                Catch ex2 As Exception
                                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo Finish
                                                End Try
                                            End Try

                                        End Try
                                        Try
                                            Newobject4.layer = "ВЛ_Пикет"
                                            Dim acAttributes3 As Object = Newobject4.GetAttributes()
                                            Dim acAttributes4 As Object = Newobject4.GetDynamicBlockProperties()
                                            acAttributes3(0).Textstring = Form1.TEKST & nnn1
                                            acAttributes4(1).value = Ugli - 1.5707963267948966
                                        Catch ex As Exception

                                        End Try


                                        NEXT_DISTANCE = NEXT_DISTANCE + Form1.PICKETL * Form1.MASHTAB
                                    Loop
                                Else
                                    ' A span shown as only its pole gets no pickets, but those it
                                    ' passes are counted, so they are not put on the next span.
                                    Do While (nnn >= NEXT_DISTANCE - 0.000001)
                                        nnn1 = nnn1 + 1
                                        NEXT_DISTANCE = NEXT_DISTANCE + Form1.PICKETL * Form1.MASHTAB
                                    Loop
                                End If


                            End If
                            ' Once any main-line row has been handled, yyy becomes 1; this turns
                            ' off the start picket and marks that the line was found.
                            yyy = 1
                        End If

                    End If


                Next b
                ' If no row passed the filters and the main-line test, the line counts as not
                ' found, and p stays 0.
                If yyy = 0 Then
                    MsgBox("НЕ обнаружена линия: " + Namelinii, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    p = 1
                    ' If the poles span some width or height, the zoom window is their bounding
                    ' box; a single point gets a 60 by 60 window centred on it.
                    If XMAx <> XMin Or YMAx <> YMin Then
                        centreT(0) = XMin
                        centreT(1) = YMin
                        centreK(0) = XMAx
                        centreK(1) = YMAx
                    Else
                        centreT(0) = XMin - 30
                        centreT(1) = YMin - 30
                        centreK(0) = centreT(0) + 60
                        centreK(1) = centreT(1) + 60
                    End If
                End If
Scroll:
                ' Scroll is reached both after drawing and when the duplicate warning is declined;
                ' in both cases the grid is emptied for the next command.
                DataGridView10.RowCount = 0
                ' The bar is stepped 201 more times and then set to its maximum, so it always ends
                ' full.
                For i = 0 To 200
                    Form4.ProgressBar1.PerformStep()
                Next i
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                ' The zoom, closing Form4 and the success message happen only when some pole was
                ' processed.
                If p = 1 Then
                    Try
                        Form1.Activdoc.Application.ZoomWindow(centreT, centreK)
                    Catch ex As Exception
                    End Try
                    Form4.Close()
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
' Every path that leaves through Finish closes Form4 again, and any error from that close is
' ignored.
Finish:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub



End Class
