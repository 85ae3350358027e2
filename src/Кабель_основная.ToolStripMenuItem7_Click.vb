' Places picket (station) markers and chainage labels as block references along one or more cable
' routes in the running CAD drawing. The handler first runs a chain of guard checks; each failed
' check shows a message and jumps to the cleanup label 111. It then shows the Пикет dialog and
' reads the shared fields MOZHNO, PICKET, PICKETAZH and PICKETL. For each route name in Namelinii
' it loads the route's elements into DataGridView2, warns about repeated entries, and keeps the
' rows that pass a number range, coupling range or ComboBox3 filter. It walks the kept rows in
' order, accumulating chainage in NNN, and interpolates a picket wherever the running distance
' passes the next multiple of PICKETL; a bounding box of the visited points drives the final zoom.
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Early exits jump to label 111, which shows the toolbar items again and hides and resets the
    ''' progress bar; label 101 skips the rest of one route and moves on to the next.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Dim SS, CSS, VA
        ' The running AutoCAD instance is attached via COM and checked for being idle; for other
        ' program IDs the existing AcadApp and Activdoc values are used as they are.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                ' Style 0 + 16 + 4096 is an OK-only, critical-icon, system-modal message box; the
                ' same style is used for every error message below.
                MsgBox("Не запущен AutoCAD!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End Try
            Try
                ' The command stops while AutoCAD is not quiescent; an exception from the state
                ' query itself is ignored and the command continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 0 + 16 + 4096, "Ошибка")
                    GoTo 111
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' The line picker Линии must be closed by confirming a choice before the command runs.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try
        Try
            ' An empty ComboBox6 or the processing placeholder text means no single line has been
            ' chosen yet.
            If ComboBox6.Text = "" Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии (только одна)!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try
        Try
            ' A red status label means the active drawing is no longer ActName; the user must
            ' switch back or reload the file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try
        Dim STR As String
        Dim mas0() As String
        Dim mas1() As String
        ' RadioButton2 (range by point numbers) and RadioButton3 (range by couplings) each need at
        ' least one of the two bounds in TextBox49/TextBox50.
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", 0 + 16 + 4096, "Ошибка")
            GoTo 111
        End If
        If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", 0 + 16 + 4096, "Ошибка")
            GoTo 111
        End If
        ' PDNN and PKNN are the lower and upper bounds compared with column 3 of the grid, and PR
        ' = 1 switches that range test on; with PR = 0 every row passes the range stage.
        Dim PDNN As Integer
        Dim PKNN As Integer
        Dim PR As Integer
        PDNN = 0
        PKNN = 0
        PR = 0
        Try
            ' Number-range mode applies only when linii is 0. Each bound is split into digit runs:
            ' one run N gives N*10000 and two runs N and M give N*10000 + M, so "12+34" becomes
            ' 120034 and "12" becomes 120000. With no run or more than two runs the bound stays 0.
            If RadioButton2.Checked = True And linii = 0 Then
                PR = 1
                STR = ""
                If TextBox49.Text = "" Then
                    PDNN = 0
                Else
                    STR = TextBox49.Text
                    mas0 = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(STR, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If mas0.Length = 1 Then PDNN = CDbl(mas0(0)) * 10000
                    If mas0.Length = 2 Then PDNN = CDbl(mas0(0)) * 10000 + CDbl(mas0(1))
                End If
                ' An empty upper bound becomes 100000000, which acts as an open upper end.
                If TextBox50.Text = "" Then
                    PKNN = 100000000
                Else
                    STR = TextBox50.Text
                    mas1 = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(STR, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If mas1.Length = 1 Then PKNN = CDbl(mas1(0)) * 10000
                    If mas1.Length = 2 Then PKNN = CDbl(mas1(0)) * 10000 + CDbl(mas1(1))
                End If
                ' A lower bound above the upper bound aborts; equal bounds are accepted and select
                ' a single number.
                If PDNN > PKNN Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", 0 + 16 + 4096, "Ошибка")
                    GoTo 111
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' The dialog result is not inspected; after the dialog closes, MOZHNO = "0" cancels,
            ' PICKET and PICKETAZH must not both be "0", and PICKETL (the picket spacing) must be
            ' set.
            Dim FormSoz As New Пикет
            Dim ttr As System.Windows.Forms.DialogResult = FormSoz.ShowDialog()
            If ttr = System.Windows.Forms.DialogResult.OK Then

            End If
            If MOZHNO = "0" Then GoTo 111
            If PICKET = "0" And PICKETAZH = "0" Then
                MsgBox("Выберите расстановку пикета или пикетажа!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
            If PICKETL = "" Or PICKETL = "0" Then
                MsgBox("Выберите расстояние между пикетами!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception
        End Try

        Dim SSL = Nothing
        ' In on-screen mode the CAD main window is brought to the foreground by looking up its
        ' process by name (acad, ncad or nano, bricscad) so the user can pick the route; any
        ' failure here is ignored.
        If RadioButton4.Checked = True Then
            Try
                Dim proc As New System.Diagnostics.Process
                If progIDstr = "AutoCAD.Application" Then
                    proc = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        proc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    proc = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(proc.MainWindowHandle)
            Catch ex As Exception

            End Try
            Try
                MsgBox("Выберите кабельную линию в файле!", vbInformation + vbSystemModal + vbOKOnly, "Сообщение")
            Catch ex As Exception

            End Try
            ' Selection set "Brirolio72" is deleted if present before being added again, because
            ' adding a set under an existing name fails. Group code 0 with "insert" limits picking
            ' to block references. An empty pick, or any failure, aborts the command.
            Dim VA1 = Nothing, SSm
            Try
                SSm = Activdoc.SelectionSets
                For Each SSL In SSm
                    If SSL.Name = "Brirolio72" Then
                        SSL.Delete()
                        Exit For
                    End If
                Next
                Dim gpCode1(0) As Short
                Dim dataValue1(0) As Object
                gpCode1(0) = 0
                dataValue1(0) = "insert"
                SSL = Activdoc.SelectionSets.Add("Brirolio72")
                SSL.SelectOnScreen(gpCode1, dataValue1)
                If SSL.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbInformation + vbSystemModal + vbOKOnly, "Сообщение")
                    GoTo 111
                End If
            Catch
                GoTo 111
            End Try
        End If
        ' NNN is the running chainage, starting at NACH; nachnom is the number of the last picket
        ' at or before NACH and nachnom1 the distance of the next one. With NACH = 250 and PICKETL
        ' = 100, nachnom = 2 and nachnom1 = 300. All three are set once and keep advancing across
        ' every route name.
        Dim NNN As Double
        NNN = NACH
        Dim nachnom As Integer
        nachnom = Int(NNN / PICKETL)
        Dim nachnom1 As Double
        nachnom1 = PICKETL + nachnom * PICKETL

        ' PPP becomes 1 once any route produced accepted rows, which enables the final zoom and
        ' success message.
        Dim PPP As Integer
        PPP = 0
        Dim XXX As Integer
        XXX = 0
        Dim OPOR As String
        OPOR = ""
        Dim PT() As Double
        Dim PT1() As Double
        ReDim PT(2)
        ReDim PT1(2)
        ' PI/PI1 hold the minimum and maximum X, and PI2/PI3 the minimum and maximum Y, of every
        ' processed row point. They start from opposite extremes so the first point sets both
        ' ends. They are not reset between routes, so the final zoom covers all routes.
        Dim PI As Double
        PI = 1000000000
        Dim PI1 As Double
        PI1 = -100000000
        Dim PI2 As Double
        PI2 = 1000000000
        Dim PI3 As Double
        PI3 = -100000000
        Try
            ' An empty Namelinii ends the command; otherwise it holds one or more route names
            ' separated by "^".
            If Namelinii = "" Then GoTo 111
            Dim MASSIVIMEN() As String
            MASSIVIMEN = Namelinii.Split("^")
            For L = 0 To MASSIVIMEN.Length - 1
                Dim OK As Integer
                Dim lin2 As String
                Dim lin3 As String
                LIN2 = ""
                LIN3 = ""
                ' OK turns to 1 after the first accepted row of this route. It marks the route as
                ' found and limits the start-of-route picket to that first row. LIN2 collects
                ' repeated numbers for the warning.
                OK = 0
                Try
                    ' With OKOF = 0, DataGridView2 is filled for this route: from the on-screen
                    ' selection in RadioButton4 mode, otherwise from the route name alone. When
                    ' OKOF is already 1, only the progress bar is prepared, one step per row, with
                    ' the other toolbar items hidden.
                    If OKOF = 0 Then
                        If RadioButton4.Checked Then
                            Try
                                MASSIVVIBtab(MASSIVIMEN(L), SSL)
                            Catch ex As Exception

                            End Try
                        Else
                            Try
                                MASSIVtab(MASSIVIMEN(L))
                            Catch ex As Exception
                            End Try
                        End If
                        OKOF = 1
                    Else
                        ToolStripProgressBar1.Minimum = 0
                        ToolStripProgressBar1.Value = 0
                        ToolStripProgressBar1.Step = 1
                        For I6 = 0 To ToolStrip1.Items.Count - 1
                            ToolStrip1.Items.Item(I6).Visible = False
                        Next
                        ToolStripProgressBar1.Visible = True
                        ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' A row is reported when a later row has the same column 3 value. Its column 2
                    ' value is added once, padded with spaces so Contains matches whole entries.
                    ' With a ComboBox3 selection past index 0, only rows tagged with that name in
                    ' column 18 are checked.
                    For J = 0 To DataGridView2.RowCount - 2
                        If ComboBox3.SelectedIndex <= 0 Then
                            If LIN2.Contains(" " + DataGridView2.Item(2, J).Value + " ") = False Then
                                For K = J + 1 To DataGridView2.RowCount - 1
                                    If DataGridView2.Item(3, J).Value = DataGridView2.Item(3, K).Value Then
                                        LIN2 = LIN2 + " " + DataGridView2.Item(2, J).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            Dim MSM() As String
                            ' Column 18 holds "^"-separated entries of the form name*value; a row
                            ' belongs to the ComboBox3 selection when the name part of any entry
                            ' equals ComboBox3.Text.
                            MSM = DataGridView2.Item(18, J).Value.ToString.Split("^")
                            For a = 0 To MSM.Length - 1
                                Dim MSM1() As String
                                MSM1 = MSM(a).Split("*")
                                If MSM1(0) = ComboBox3.Text Then
                                    If LIN2.Contains(" " + DataGridView2.Item(2, J).Value + " ") = False Then
                                        For K = J + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(3, J).Value = DataGridView2.Item(3, K).Value Then
                                                LIN2 = LIN2 + " " + DataGridView2.Item(2, J).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    If LIN2 <> "" Then
                        Dim yy As String
                        yy = ""
                        Dim stile As MsgBoxStyle, o33 As MsgBoxResult
                        stile = MsgBoxStyle.YesNoCancel
                        LIN2 = "На трассе: " + MASSIVIMEN(L) + "-одинаковые опоры №:" + LIN2
                        ' The style adds the question icon (32) and TopMostMsg; No or Cancel skips
                        ' this route via label 101, and Yes continues.
                        o33 = MsgBox(LIN2 + Chr(13) + "Продолжить???", stile + 32 + TopMostMsg, "Сообщение")
                        If o33 = vbNo Or o33 = vbCancel Or o33 = vbAbort Or o33 = vbIgnore Then
                            GoTo 101
                        End If
                    End If

                Catch ex As Exception

                End Try

                Try

                    ' Coupling-range mode recomputes the bounds for each route. Rows of type
                    ' "Муфта" (column 6) are matched by the text of column 14 from its first digit
                    ' onward; for example "Муфта 12" gives "12", which is compared with
                    ' TextBox49/TextBox50. A matched bound takes that row's column 3 value; a
                    ' blank box counts as found and keeps the open bound 0 or 100000000.
                    If RadioButton3.Checked Then
                        PR = 1
                        PKNN = 100000000
                        PDNN = 0
                        Dim NMY1 As Double
                        Dim NMY2 As Double
                        NMY1 = 0
                        NMY2 = 0
                        If TextBox49.Text = "" Then NMY1 = 1
                        If TextBox50.Text = "" Then NMY2 = 1
                        For J = 0 To DataGridView2.RowCount - 1
                            If DataGridView2.Item(6, J).Value = "Муфта" Then
                                Dim RNAS As String
                                RNAS = ""
                                Dim masM() As String
                                masM = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(DataGridView2.Item(14, J).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                If masM.Length <> 0 Then
                                    RNAS = DataGridView2.Item(14, J).Value.ToString.Remove(0, DataGridView2.Item(14, J).Value.ToString.IndexOf(masM(0)))
                                End If
                                If TextBox49.Text <> "" And RNAS = TextBox49.Text Then
                                    PDNN = DataGridView2.Item(3, J).Value
                                    NMY1 = 1
                                End If
                                If TextBox50.Text <> "" And RNAS = TextBox50.Text Then
                                    PKNN = DataGridView2.Item(3, J).Value
                                    NMY2 = 1
                                End If
                                ' Scanning stops once both bounds are resolved; if either coupling
                                ' is still missing after the scan, the whole command aborts.
                                If NMY1 = 1 And NMY2 = 1 Then Exit For
                            End If
                        Next
                        If NMY1 = 0 Or NMY2 = 0 Then
                            MsgBox("Такие муфты не найдены!!!", 0 + 16 + 4096, "Ошибка")
                            GoTo 111
                        End If
                        If PDNN > PKNN Then
                            MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", 0 + 16 + 4096, "Ошибка")
                            GoTo 111
                        End If
                    End If
                Catch ex As Exception

                End Try
                If DataGridView2.RowCount = 0 Then
                Else
                    ' PEREHVAT = 1 marks a row for processing. With a range active, the row needs
                    ' a column 2 value other than "-//-" and a column 3 value within PDNN..PKNN
                    ' inclusive. In every case the ComboBox3 filter applies when that list has
                    ' items and a selection past index 0.
                    For J = 0 To DataGridView2.RowCount - 1
                        ToolStripProgressBar1.PerformStep()
                        Dim PEREHVAT As Integer
                        PEREHVAT = 0
                        If PR = 1 Then
                            If DataGridView2.Item(2, J).Value <> "-//-" Then
                                If PDNN <= DataGridView2.Item(3, J).Value And PKNN >= DataGridView2.Item(3, J).Value Then
                                    If ComboBox3.Items.Count = 0 Then
                                        PEREHVAT = 1
                                    Else
                                        If ComboBox3.SelectedIndex <= 0 Then
                                            PEREHVAT = 1
                                        Else
                                            Dim MSM() As String
                                            MSM = DataGridView2.Item(18, J).Value.ToString.Split("^")
                                            For a = 0 To MSM.Length - 1
                                                Dim MSM1() As String
                                                MSM1 = MSM(a).Split("*")
                                                If MSM1(0) = ComboBox3.Text Then
                                                    PEREHVAT = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If

                            End If
                        Else
                            If ComboBox3.Items.Count = 0 Then
                                PEREHVAT = 1
                            Else
                                If ComboBox3.SelectedIndex <= 0 Then
                                    PEREHVAT = 1
                                Else
                                    Dim MSM() As String
                                    MSM = DataGridView2.Item(18, J).Value.ToString.Split("^")
                                    For a = 0 To MSM.Length - 1
                                        Dim MSM1() As String
                                        MSM1 = MSM(a).Split("*")
                                        If MSM1(0) = ComboBox3.Text Then
                                            PEREHVAT = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                        End If
                        If PEREHVAT = 1 Then
                            Dim DOC As Object
                            DOC = Nothing
                            ' Column 12 holds the row's point as an array indexed X then Y; column
                            ' 29 holds indexed objects whose .value entries supply the element's
                            ' length and angle below.
                            DOC = DataGridView2.Item(12, J).Value
                            If DOC(0) > PI1 Then PI1 = DOC(0)
                            If DOC(0) < PI Then PI = DOC(0)
                            If DOC(1) > PI3 Then PI3 = DOC(1)
                            If DOC(1) < PI2 Then PI2 = DOC(1)
                            Dim ZOP As Object
                            ZOP = DataGridView2.Item(29, J).Value
                            ' For chainage labels, an existing "Пикетаж" block within 1.5 units of
                            ' the point is reused; otherwise one is inserted there. The name
                            ' filter also admits names starting with *U because dynamic block
                            ' references are anonymous, and EffectiveName then picks out the real
                            ' "Пикетаж" ones. The view is first zoomed to ±DISTANCE around the
                            ' point, since window selection works on what is on screen.
                            If PICKETAZH = "1" Then
                                Dim ppo As Double = 0
                                Dim ppo1 As Double = 0
                                Dim ptz = Nothing
                                Dim PODOC As Integer
                                PODOC = 0
                                Try
                                    Dim PT3(2), PT4(2) As Double
                                    VA = Activdoc.SelectionSets
                                    For Each CSS In VA
                                        If CSS.Name = "Brirolio74" Then
                                            CSS.Delete()
                                            Exit For
                                        End If
                                    Next
                                    Dim PP1(1) As Short
                                    Dim PP2(1) As Object
                                    PP1(0) = 0
                                    PP2(0) = "insert"
                                    PP1(1) = 2
                                    PP2(1) = "Пикетаж,`*U*"
                                    SS = Activdoc.SelectionSets.Add("Brirolio74")
                                    PT(0) = DOC(0) - 1.5
                                    PT(1) = DOC(1) - 1.5
                                    PT(2) = 0
                                    PT1(0) = DOC(0) + 1.5
                                    PT1(1) = DOC(1) + 1.5
                                    PT1(2) = 0
                                    Try
                                        PT3(0) = DOC(0) - DISTANCE
                                        PT3(1) = DOC(1) - DISTANCE
                                        PT3(2) = 0
                                        PT4(0) = DOC(0) + DISTANCE
                                        PT4(1) = DOC(1) + DISTANCE
                                        PT4(2) = 0
                                        Activdoc.Application.ZoomWindow(PT3, PT4)
                                    Catch ex As Exception

                                    End Try
                                    ' Mode 1 is a crossing selection over the ±1.5 box; if several
                                    ' matching blocks are found, the last one wins.
                                    SS.Select(1, PT, PT1, PP1, PP2)
                                    For Each elem In SS

                                        If elem.ObjectName = "AcDbBlockReference" Then
                                            If elem.EffectiveName = "Пикетаж" Then
                                                ptz = elem
                                                PODOC = 1
                                            End If
                                        End If
                                    Next
                                Catch

                                End Try
                                ' Insertion is retried after InsertBlock1 and once more after
                                ' that; only the third failure aborts the whole command.
                                If PODOC = 0 Then
                                    Try
                                        ptz = Activdoc.ModelSpace.InsertBlock(DOC, "Пикетаж", 1, 1, 1, 0)
                                    Catch
                                        Try
                                            InsertBlock1()
                                            ptz = Activdoc.ModelSpace.InsertBlock(DOC, "Пикетаж", 1, 1, 1, 0)
                                        Catch
                                            Try
                                                ptz = Activdoc.ModelSpace.InsertBlock(DOC, "Пикетаж", 1, 1, 1, 0)
                                            Catch
                                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", 0 + 16 + 4096, "Ошибка")
                                                GoTo 111
                                            End Try
                                        End Try
                                    End Try
                                End If
                                Try
                                    ptz.layer = "Кабель_Пикетаж"
                                    Dim atr
                                    Dim dyn
                                    atr = ptz.GetAttributes
                                    dyn = ptz.GetDynamicBlockProperties
                                    ' NNN does not yet include this row's length, so the label
                                    ' shows the chainage at the row's point as picket number plus
                                    ' remainder: NNN = 1234 with PICKETL = 100 gives "12+34". When
                                    ' the remainder rounds up to PICKETL, as 1299.7 formats to
                                    ' "100", the number carries and the label becomes "13+00".
                                    ppo = Int(NNN / PICKETL)
                                    ppo1 = NNN - ppo * PICKETL
                                    If CDbl(Format(ppo1, "00")) = PICKETL Then
                                        ppo = ppo + 1
                                        ppo1 = 0
                                    End If
                                    ' When dynamic property 4 is 1, it is switched to 0 while the
                                    ' text is written and set back to 1 afterwards.
                                    If dyn(4).value = CShort(1) Then
                                        dyn(4).value = CShort(0)
                                        atr(0).Textstring = TEKST + CStr(ppo) + "+" + Format(ppo1, "00")
                                        dyn(4).value = CShort(1)
                                    Else
                                        atr(0).Textstring = TEKST + CStr(ppo) + "+" + Format(ppo1, "00")
                                    End If
                                Catch

                                End Try
                            End If
                            ' THOD is the length of this row's element, and it is added to the
                            ' running chainage. It comes from column 9 when that has text, else
                            ' from column 8; a matching column 18 entry with a non-empty value
                            ' part overrides both. Points are replaced with commas before the
                            ' implicit String-to-Double conversion, which follows the current
                            ' culture, so the text parses under a decimal-comma culture.
                            Dim THOD As Double
                            THOD = 0
                            Try
                                If ComboBox3.Items.Count = 0 Then
                                    If DataGridView2.Item(9, J).Value <> "" And DataGridView2.Item(9, J).Value <> Nothing Then
                                        Try
                                            NNN = NNN + DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                            THOD = DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                        Catch
                                        End Try
                                    Else
                                        NNN = NNN + CDbl(DataGridView2.Item(8, J).Value)
                                        THOD = DataGridView2.Item(8, J).Value
                                    End If
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        If DataGridView2.Item(9, J).Value <> "" And DataGridView2.Item(9, J).Value <> Nothing Then
                                            Try
                                                NNN = NNN + DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                                THOD = DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                            Catch

                                            End Try
                                        Else
                                            NNN = NNN + CDbl(DataGridView2.Item(8, J).Value)
                                            THOD = DataGridView2.Item(8, J).Value
                                        End If
                                    Else
                                        Dim MSM() As String
                                        MSM = DataGridView2.Item(18, J).Value.ToString.Split("^")
                                        For a = 0 To MSM.Length - 1
                                            Dim MSM1() As String
                                            MSM1 = MSM(a).Split("*")
                                            If MSM1(0) = ComboBox3.Text Then
                                                If MSM1(1) = "" Then
                                                    If DataGridView2.Item(9, J).Value <> "" And DataGridView2.Item(9, J).Value <> Nothing Then
                                                        Try
                                                            NNN = NNN + DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                                            THOD = DataGridView2.Item(9, J).Value.ToString.Replace(".", ",")
                                                        Catch

                                                        End Try
                                                    Else
                                                        NNN = NNN + CDbl(DataGridView2.Item(8, J).Value)
                                                        THOD = DataGridView2.Item(8, J).Value
                                                    End If
                                                Else
                                                    NNN = NNN + MSM1(1).Replace(".", ",")
                                                    THOD = MSM1(1).Replace(".", ",")
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If
                            Catch

                            End Try
                            ' PT is the row point and PT1 the element end, found from a length and
                            ' an angle in ZOP: items 3 and 4 for "Муфта" and "Кабельная линия",
                            ' items 4 and 5 for "ГНБ". ugl keeps the angle for the marker
                            ' rotation.
                            If PICKET = "1" Then
                                Dim POM() As Double
                                ReDim POM(2)
                                Dim ugl As Double
                                ugl = 0
                                PT(0) = DOC(0)
                                PT(1) = DOC(1)
                                PT(2) = 0
                                If DataGridView2.Item(6, J).Value = "Муфта" Or DataGridView2.Item(6, J).Value = "Кабельная линия" Then
                                    PT1(0) = PT(0) + ZOP(3).value * Cos(ZOP(4).value)
                                    PT1(1) = PT(1) + ZOP(3).value * Sin(ZOP(4).value)
                                    PT1(2) = 0
                                    ugl = ZOP(4).value
                                End If
                                If DataGridView2.Item(6, J).Value = "ГНБ" Then
                                    PT1(0) = PT(0) + ZOP(4).value * Cos(ZOP(5).value)
                                    PT1(1) = PT(1) + ZOP(4).value * Sin(ZOP(5).value)
                                    PT1(2) = 0
                                    ugl = ZOP(5).value
                                End If

                                Try
                                    ' A picket at the route start is inserted only on the first
                                    ' accepted row of a route, and only when NACH is an exact
                                    ' multiple of PICKETL. It carries the number nachnom; for
                                    ' example, NACH = 200 with PICKETL = 100 gives picket 2 at the
                                    ' first point.
                                    If OK = 0 And NACH = Int(NACH / PICKETL) * PICKETL Then
                                        Dim ppo As Object
                                        ppo = Nothing
                                        Try
                                            ppo = Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)
                                        Catch
                                            Try
                                                InsertBlock1()
                                                ppo = Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)
                                            Catch
                                                Try
                                                    ppo = Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)
                                                Catch
                                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", 0 + 16 + 4096, "Ошибка")
                                                    GoTo 111
                                                End Try
                                            End Try
                                        End Try
                                        Try
                                            ppo.layer = "Кабель_Пикет"
                                            Dim atr
                                            Dim dyn
                                            atr = ppo.GetAttributes
                                            dyn = ppo.GetDynamicBlockProperties
                                            atr(0).Textstring = TEKST + CStr(nachnom)
                                            ' The rotation is the element angle minus π/2, which
                                            ' sets the marker square to the route.
                                            dyn(1).value = ugl - 1.57079632679489661923132169163975144209858469968755
                                        Catch

                                        End Try
                                    End If
                                Catch

                                End Try
                                ' Each picket distance nachnom1 passed within this element is
                                ' placed by linear interpolation. LLL is how far NNN overshoots
                                ' it, so the picket lies (THOD - LLL)/THOD of the way from PT to
                                ' PT1. Example: starting at 250 with THOD = 80, NNN becomes 330
                                ' and LLL = 30, so picket 3 sits at 50/80 = 0.625 of the element;
                                ' nachnom1 then moves to 400 and the loop ends. The 0.000001
                                ' tolerance keeps a picket that falls exactly on an element end
                                ' from being missed through rounding.
                                If NNN >= nachnom1 - 0.000001 Then
                                    Do Until NNN < nachnom1 - 0.000001
                                        Dim LLL As Double
                                        LLL = 0
                                        LLL = NNN - nachnom1
                                        POM(0) = (PT1(0) - PT(0)) * (THOD - LLL) / (THOD) + PT(0)
                                        POM(1) = (PT1(1) - PT(1)) * (THOD - LLL) / (THOD) + PT(1)
                                        POM(2) = 0
                                        nachnom = nachnom + 1
                                        Dim ppo As Object
                                        ppo = Nothing
                                        Try
                                            ppo = Activdoc.ModelSpace.InsertBlock(POM, "Пикет", 1, 1, 1, 0)
                                        Catch
                                            Try
                                                InsertBlock1()
                                                ppo = Activdoc.ModelSpace.InsertBlock(POM, "Пикет", 1, 1, 1, 0)
                                            Catch
                                                Try
                                                    ppo = Activdoc.ModelSpace.InsertBlock(POM, "Пикет", 1, 1, 1, 0)
                                                Catch
                                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", 0 + 16 + 4096, "Ошибка")
                                                    GoTo 111
                                                End Try
                                            End Try
                                        End Try
                                        Try
                                            ppo.layer = "Кабель_Пикет"
                                            Dim atr
                                            Dim dyn
                                            atr = ppo.GetAttributes
                                            dyn = ppo.GetDynamicBlockProperties
                                            atr(0).Textstring = TEKST + CStr(nachnom)
                                            dyn(1).value = ugl - 1.57079632679489661923132169163975144209858469968755
                                        Catch

                                        End Try
                                        nachnom1 = nachnom1 + PICKETL
                                    Loop
                                End If
                            End If
                            OK = 1
                        End If
                    Next
                End If

                ' A route with no accepted row is reported as not found. Otherwise the zoom window
                ' is the bounding box so far; when all points coincide, it is a 60-unit square
                ' around them, so a single point (100, 200) gives (70, 170) to (130, 230).
                If OK = 0 Then
                    MsgBox("НЕ обнаружена линия: " + MASSIVIMEN(L), vbInformation + vbSystemModal + vbOKOnly, "Сообщение")
                Else
                    PPP = 1
                    If PI1 <> PI Or PI3 <> PI2 Then
                        PT(0) = PI
                        PT(1) = PI2
                        PT1(0) = PI1
                        PT1(1) = PI3
                    Else
                        PT(0) = PI - 30
                        PT(1) = PI2 - 30
                        PT1(0) = PT(0) + 60
                        PT1(1) = PT(1) + 60
                    End If
                End If
101:
                ' In on-screen mode, or with several routes, the grid is cleared and OKOF reset so
                ' the next route reloads it; a single named route leaves the grid filled and OKOF
                ' = 1.
                If RadioButton4.Checked = True Or MASSIVIMEN.Length > 1 Then
                    DataGridView2.RowCount = 0
                    OKOF = 0
                End If
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Next
        Catch
        End Try

        ' The drawing is refreshed and zoomed to the combined box only when at least one route
        ' produced rows; errors from the refresh or zoom are ignored.
        If PPP = 1 Then
            Try
                AcadApp.Update()
            Catch
            End Try
            Try
                Activdoc.Application.ZoomWindow(PT, PT1)
            Catch
            End Try
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal + vbOKOnly, "Сообщение")

        End If
111:
        ' Reached on success and on every abort: the toolbar items hidden during processing are
        ' shown again, and the progress bar is hidden and reset.
        For I5 = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items.Item(I5).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
