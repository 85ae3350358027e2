' Builds a statement of support and foundation placement for one or more selected overhead lines
' and shows it in the Освещение_ведомость form. The menu handler splits Namelinii into line names,
' calls MASSIVPAM for each one and then reads the rows of DataGridView10. For each line it warns
' about repeated support numbers and filters rows by number range and by branch or main route. For
' two support block types it copies the row data into DataGridView3, with a turning angle in
' degrees, minutes and seconds and a picket label read from the drawing, and collects distinct
' names into DataGridView1. Support coordinates are tracked across all lines so the view can be
' zoomed to them after the modal statement form closes, and the Form4 progress bar is stepped per
' row.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control leaves early in three ways: GoTo hhh1 jumps to the cleanup that closes Form4 and
    ''' aborts thread1, GoTo hhh skips the rest of the current line only, and Exit Sub returns at
    ''' once and skips that cleanup.
    ''' </summary>
    Private Sub ToolStripMenuItem56_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem56.Click
        ' The outer Try has an empty Catch, so any exception not caught further in ends the run
        ' and falls through to the same cleanup as hhh1.
        Try

            ' Form1.OSVFUN is set before any check, so it holds the value 2 even when the method
            ' exits early below.
            Form1.OSVFUN = 2

            ' With no line chosen there is nothing to process, so the user is told and control
            ' jumps to the final cleanup.
            If Namelinii = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                GoTo hhh1
            End If

            ' FunCAD reports through outt; a value of 1 makes the handler return immediately.
            Dim outt As Integer = 0

            Form1.FunCAD(outt, Form1.AcadApp, Form1.Activdoc)

            If outt = 1 Then
                Exit Sub
            End If

            Dim response As MsgBoxResult

            ' Only a Yes answer continues. Every other result jumps to hhh1, so the earlier
            ' statement contents stay as they were.
            response = MsgBox("Вы уверены, что хотите СФОРМИРОВАТЬ ведомость расстановки опор и фундаментов???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then GoTo hhh1
            ' The results of any earlier run are cleared: the distinct-name combo box, its mirror
            ' grid DataGridView1 and the per-support grid DataGridView3. A failure here is
            ' ignored.
            Try
                Освещение_ведомость.ToolStripComboBox1.Items.Clear()
                Освещение_ведомость.DataGridView1.RowCount = 0
                Освещение_ведомость.DataGridView3.RowCount = 0

            Catch ex As Exception

            End Try


            ' FunMASHTAB is called once, before any row is read; Form1.MASHTAB, the divisor for
            ' column 8 of the statement, is read only afterwards.
            Form1.FunMASHTAB(Form1.Activdoc)

            Dim FL1 As Integer = 0
            ' The default range is 0 to 100000000. MINMAS receives it together with FL1, and the
            ' values after the call decide whether rows are filtered by support number.
            Dim VibSTARTn As New Double
            VibSTARTn = 0
            Dim VibSTARTk As New Double
            VibSTARTk = 100000000

            MINMAS(VibSTARTn, VibSTARTk, FL1)

            ' A start greater than the end would let no row pass the range test, so the run stops
            ' with an error message instead.
            If VibSTARTn > VibSTARTk Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo hhh1
            End If


            ' flagm100 becomes 1 once any line yields at least one support, and only then is the
            ' statement shown.
            Dim flagm100 As Integer = 0

            ' vlPIK10Stolb and vlPIK10Privyazka are the lower-left and upper-right corners of the
            ' final zoom window, filled in after each line that yields supports.
            Dim vlPIK10Stolb(2) As Double
            Dim vlPIK10Privyazka(2) As Double

            ' These hold the running minimum and maximum X of support points, and the pair below
            ' does the same for Y. They start at sentinels so the first point replaces both.
            ' Because they are declared outside the line loop, they cover the supports of every
            ' line processed so far.
            Dim vl203PIK9Ykrain As Double = 1000000000
            Dim vl203PIK9Ykrain_2 As Double = -100000000

            Dim vl203PIK9Yobh As Double = 1000000000
            Dim vl203PIK9Yobh_2 As Double = -100000000

            Dim vl20vubor1 As String()
            ' Namelinii may hold several line names joined by "^". Each name is processed
            ' independently; a name with no "^" gives a one-element array.
            vl20vubor1 = Namelinii.Split("^")

            For vl29I = 0 To vl20vubor1.Length - 1
                ' vl155 marks whether this line produced any statement row, and vl156 collects
                ' repeated support numbers. Both are reset for every line.
                Dim vl155 As Integer = 0
                Dim vl156 As String = ""
                Dim vl157 As Integer = 0
                Dim vl158 As String = ""

                ' MASSIVPAM is called with the current line name before DataGridView10 is read for
                ' that line.
                MASSIVPAM(vl20vubor1(vl29I))

                Try

                    ' The duplicate scan stops at the second-last row because each row is only
                    ' compared with the rows after it. With zero or one row the loop does not run.
                    For vl5I = 0 To DataGridView10.RowCount - 2
                        ' The number is wrapped in spaces so that searching for " 2 " does not
                        ' match " 12 ". A number already reported is not searched again. For
                        ' column 3 values 1, 2, 2, 3, 2, the first 2 finds a match and vl156
                        ' becomes " 2 ", and the later 2s are skipped.
                        If Not vl156.Contains(" " + DataGridView10.Item(3, vl5I).Value + " ") Then
                            For vl5I_2 = vl5I + 1 To DataGridView10.RowCount - 1
                                If DataGridView10.Item(3, vl5I).Value = DataGridView10.Item(3, vl5I_2).Value Then
                                    vl156 = vl156 + " " + DataGridView10.Item(3, vl5I).Value + " "
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                    ' When duplicates exist, the user chooses whether to continue. Any answer
                    ' other than Yes jumps to hhh, which clears DataGridView10 and moves on to the
                    ' next line name without adding rows for this one.
                    If vl156 <> "" Then
                        vl156 = "На трассе: " + vl20vubor1(vl29I) + "-одинаковые опоры №:" + vl156
                        response = MsgBox(vl156 + vbCr + "Продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then GoTo hhh
                    End If

                Catch ex As Exception

                End Try

                ' vl203PIK9Benter keeps the direction angle of the previous processed support, and
                ' flv is 0 until the first support of this line has set it. As a result, the first
                ' support of every line gets no turning angle.
                Dim vl203PIK9Benter As New Double
                vl203PIK9Benter = 0
                Dim flv As Integer = 0

                If DataGridView10.RowCount <> 0 Then
                    ' Each row steps the progress bar once, whether or not it passes the filters.
                    For vl5I = 0 To DataGridView10.RowCount - 1
                        Form4.ProgressBar1.PerformStep()
                        Dim vlFL1 As New Integer
                        vlFL1 = 0
                        ' When MINMAS sets FL1 to 1, a row passes only if column 3 is not "-//-"
                        ' and its column 38 value lies within the inclusive range from VibSTARTn
                        ' to VibSTARTk. Otherwise every row passes this stage.
                        If FL1 = 1 Then
                            If DataGridView10.Item(3, vl5I).Value <> "-//-" Then
                                If VibSTARTn <= DataGridView10.Item(38, vl5I).Value And VibSTARTk >= DataGridView10.Item(38, vl5I).Value Then
                                    vlFL1 = 1
                                End If
                            End If
                        Else
                            vlFL1 = 1
                        End If


                        ' The tag of cell 0 gives the support block type. For the 2023 type,
                        ' ToolStripComboBox6 index 1 drops subscriber branches and index 2 keeps
                        ' only them; any other index keeps all rows.
                        If DataGridView10.Item(0, vl5I).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                            If ToolStripComboBox6.SelectedIndex = 1 Then
                                If DataGridView10.Item(6, vl5I).Value = "Абонентское ответвление" Then
                                    vlFL1 = 0
                                End If
                            End If

                            If ToolStripComboBox6.SelectedIndex = 2 Then
                                If DataGridView10.Item(6, vl5I).Value <> "Абонентское ответвление" Then
                                    vlFL1 = 0
                                End If
                            End If
                        End If

                        ' The same branch filter for the Нилед block type uses column 2 instead,
                        ' where a branch is marked "Отв. №".
                        If DataGridView10.Item(0, vl5I).Tag = "Блок_Опора_Нилед" Then

                            If ToolStripComboBox6.SelectedIndex = 1 Then
                                If DataGridView10.Item(2, vl5I).Value = "Отв. №" Then
                                    vlFL1 = 0
                                End If
                            End If

                            If ToolStripComboBox6.SelectedIndex = 2 Then
                                If DataGridView10.Item(2, vl5I).Value <> "Отв. №" Then
                                    vlFL1 = 0
                                End If
                            End If
                        End If

                        If vlFL1 = 1 Then
                            ' Нилед supports whose column 6 marks them as a branch, with or
                            ' without a wire callout, are left out of the statement.
                            If DataGridView10.Item(0, vl5I).Tag = "Блок_Опора_Нилед" Then
                                If DataGridView10.Item(6, vl5I).Value <> "3. Ответвление" And DataGridView10.Item(6, vl5I).Value <> "6. Ответвление (без выноски провода)" Then


                                    ' vl2Zstolb23 is an indexable value from column 1. Element 0
                                    ' supplies the column 8 figure and element 1 supplies the
                                    ' direction angle in radians.
                                    Dim vl2Zstolb23 = DataGridView10.Item(1, vl5I).Value
                                    'блок опоры
                                    Dim vlPriv = New Double(2) {}
                                    vlPriv = DataGridView10.Item(11, vl5I).Value


                                    ' oPoint is the support point from column 11 and widens the
                                    ' running X and Y extent. For example, points (10, 50) and
                                    ' (40, 20) give X from 10 to 40 and Y from 20 to 50.
                                    Dim oPoint = DataGridView10.Item(11, vl5I).Value
                                    If oPoint(0) > vl203PIK9Ykrain_2 Then vl203PIK9Ykrain_2 = oPoint(0)
                                    If oPoint(0) < vl203PIK9Ykrain Then vl203PIK9Ykrain = oPoint(0)

                                    If oPoint(1) > vl203PIK9Yobh_2 Then vl203PIK9Yobh_2 = oPoint(1)
                                    If oPoint(1) < vl203PIK9Yobh Then vl203PIK9Yobh = oPoint(1)

                                    Dim Shpon2 As String = ""
                                    Try
                                        ' Column 18 holds a "*"-separated string, and empty or "0"
                                        ' means nothing to collect.
                                        If DataGridView10.Item(18, vl5I).Value <> "" And DataGridView10.Item(18, vl5I).Value <> "0" Then
                                            Dim vlFibSplit123 As String = DataGridView10.Item(18, vl5I).Value
                                            Dim Razvet = vlFibSplit123.Split("*")
                                            ' The names are taken from elements 4, 7, 10 and so
                                            ' on, plus element 0. For "a*b*c*d*E*f*g*H" the code
                                            ' adds E, H and then a. ToolStripComboBox1 serves as
                                            ' the set of names already seen, and DataGridView1
                                            ' gets one row per new name.
                                            For vI = 4 To Razvet.Length - 1 Step +3

                                                If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) Then
                                                    Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                    Освещение_ведомость.DataGridView1.Rows.Add()

                                                    Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                End If
                                            Next

                                            Try
                                                ' Element 0 is handled in its own Try, so a failure
                                                ' there does not undo the names already added.
                                                If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(0)) Then
                                                    Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(0))
                                                    Освещение_ведомость.DataGridView1.Rows.Add()

                                                    Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(0)

                                                End If
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' Column 21's Value can hold several "^"-separated groups.
                                        ' In each group, names are taken from elements 1, 4, 7 and
                                        ' so on, and only names not seen before are added.
                                        If DataGridView10.Item(21, vl5I).Value <> "" And DataGridView10.Item(21, vl5I).Value <> "0" Then

                                            Dim vlFibSplit12 As String() = DataGridView10.Item(21, vl5I).Value.Split("^")

                                            For vl_fib_11 = 0 To vlFibSplit12.Length - 1

                                                Dim Razvet = vlFibSplit12(vl_fib_11).Split("*")

                                                For vI = 1 To Razvet.Length - 1 Step +3
                                                    If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()

                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                    End If
                                                Next

                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    Try
                                        ' The Tag of column 21 has the same layout as its Value,
                                        ' but a name is added only when the element after it is
                                        ' not "0". For "x*L1*2*y*L2*0", L1 is added and L2 is not.
                                        ' A name at the very end with no following element raises
                                        ' an exception, which ends this field through the empty
                                        ' Catch.
                                        If DataGridView10.Item(21, vl5I).Tag <> "" And DataGridView10.Item(21, vl5I).Tag <> "0" Then

                                            Dim vlFibSplit12 As String() = DataGridView10.Item(21, vl5I).Tag.Split("^")

                                            For vl_fib_11 = 0 To vlFibSplit12.Length - 1
                                                Dim Razvet = vlFibSplit12(vl_fib_11).Split("*")

                                                For vI = 1 To Razvet.Length - 1 Step +3
                                                    If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) And Razvet(vI + 1) <> "0" Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()

                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' One DataGridView3 row is added per support. The row holds
                                    ' the number in column 0, the raw column 18 and column 21
                                    ' strings in columns 1 to 3 (empty when "" or "0"), the line
                                    ' name in column 4 and the value of the DISTANCE column in
                                    ' column 6.
                                    Try
                                        Освещение_ведомость.DataGridView3.Rows.Add()
                                        Освещение_ведомость.DataGridView3.Item(0, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, vl5I).Value
                                        Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                        Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                        Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""

                                        If DataGridView10.Item(18, vl5I).Value <> "" And DataGridView10.Item(18, vl5I).Value <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(18, vl5I).Value
                                        End If

                                        If DataGridView10.Item(21, vl5I).Value <> "" And DataGridView10.Item(21, vl5I).Value <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(21, vl5I).Value
                                        End If

                                        If DataGridView10.Item(21, vl5I).Tag <> "" And DataGridView10.Item(21, vl5I).Tag <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(21, vl5I).Tag
                                        End If

                                        Освещение_ведомость.DataGridView3.Item(4, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vl20vubor1(vl29I)
                                        Освещение_ведомость.DataGridView3.Item(6, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(DISTANCE, vl5I).Value

                                        ' Column 8 is the column 1 value divided by Form1.MASHTAB
                                        ' and formatted with Первоначальная.OKRUGLENIE. A support
                                        ' whose column 6 is "2. Только опора" gets "0" instead.
                                        If DataGridView10.Item(6, vl5I).Value <> "2. Только опора" Then
                                            Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = Format(CDbl(vl2Zstolb23(0).value) / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                        Else
                                            Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = "0"
                                        End If

                                        Try
                                            Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            ' Column 9 starts empty and is filled only when this
                                            ' support's direction differs from the previous
                                            ' processed support's direction by at least 2 degrees.
                                            Dim vlPIK31Ang As Double = vl2Zstolb23(1).value
                                            If flv = 1 Then

                                                ' The absolute difference in radians is converted to
                                                ' degrees and folded into the range 0 to 180. For
                                                ' angles of 0.1 and 6.2 rad the difference is 6.1
                                                ' rad, or about 349.5 degrees, which folds to about
                                                ' 10.5 degrees.
                                                Dim angGrad = Math.Abs(vl203PIK9Benter - vlPIK31Ang) * 180.0 / Math.PI
                                                If angGrad > 180 Then
                                                    angGrad = 360 - angGrad
                                                End If

                                                If angGrad >= 2 Then
                                                    ' The angle is split into whole degrees, whole
                                                    ' minutes and rounded seconds. For 12.5125 degrees
                                                    ' this gives 12, Int(30.75) = 30 and 0.75 × 60 = 45,
                                                    ' shown as 12° 30' 45ʺ.
                                                    Dim vlMName1235 As Double = Int(angGrad)
                                                    Dim vlMName1238 As Double = angGrad - vlMName1235
                                                    Dim vlMName1239 As Double = Int(vlMName1238 * 60)
                                                    Dim vlMName1240 As Double = ((vlMName1238 * 60) - vlMName1239) * 60
                                                    vlMName1240 = Math.Round(vlMName1240)
                                                    ' Rounding can reach 60, so 60 seconds carries into
                                                    ' minutes and 60 minutes into degrees. For 5.99999
                                                    ' degrees, the values 59 minutes and 59.964 seconds
                                                    ' round to 6° 0' 0ʺ.
                                                    If vlMName1240 = 60 Then vlMName1240 = 0 : vlMName1239 += 1
                                                    If vlMName1239 = 60 Then vlMName1239 = 0 : vlMName1235 += 1

                                                    Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlMName1235 & "° " & vlMName1239 & "' " & vlMName1240 & "ʺ"
                                                End If

                                            End If

                                            ' The current angle is stored for the next support
                                            ' even when no angle was written. Each turn is
                                            ' therefore measured against the immediately preceding
                                            ' support that passed the filters.
                                            vl203PIK9Benter = vlPIK31Ang
                                            flv = 1

                                        Catch ex As Exception

                                        End Try

                                        Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""


                                        ' Column 7 is filled with the first attribute of a picket
                                        ' block found at the support point. It stays empty if none
                                        ' is found or the lookup fails.
                                        Try

                                            Dim vlPIK10Lin1(2) As Double
                                            Dim vlPIK10Lin2(2) As Double
                                            Dim vlPIK20Lin1(2) As Double
                                            Dim vlPIK20Lin2(2) As Double

                                            ' The search window is a square 4 drawing units wide,
                                            ' centred on the support point.
                                            vlPIK10Lin1(0) = oPoint(0) - 2
                                            vlPIK10Lin1(1) = oPoint(1) - 2
                                            vlPIK10Lin1(2) = 0
                                            vlPIK10Lin2(0) = oPoint(0) + 2
                                            vlPIK10Lin2(1) = oPoint(1) + 2
                                            vlPIK10Lin2(2) = 0


                                            vlPIK20Lin1(0) = vlPIK10Lin1(0) - 100
                                            vlPIK20Lin1(1) = vlPIK10Lin1(1) - 100
                                            vlPIK20Lin1(2) = 0
                                            vlPIK20Lin2(0) = vlPIK10Lin2(0) + 100
                                            vlPIK20Lin2(1) = vlPIK10Lin2(1) + 100
                                            vlPIK20Lin2(2) = 0

                                            ' Zooming to the same window first brings that area
                                            ' onto the screen before the window-based selection
                                            ' below.
                                            Form1.Activdoc.Application.ZoomWindow(vlPIK10Lin1, vlPIK10Lin2)

                                            Dim vlMSsel08 = Form1.Activdoc.SelectionSets

                                            ' Any selection set left under the name "Brirolio179"
                                            ' is deleted first, because adding a set with a name
                                            ' already in use fails.
                                            For Each elem In vlMSsel08
                                                If elem.Name = "Brirolio179" Then
                                                    elem.Delete()
                                                    Exit For
                                                End If
                                            Next

                                            Dim vlPIK2200(1) As Short
                                            Dim vlPIK2200v(1) As Object

                                            ' The filter uses DXF group 0 for the entity type and
                                            ' group 8 for the layer, so only inserts on layer
                                            ' ВЛ_Пикетаж are selected.
                                            vlPIK2200(0) = 0
                                            vlPIK2200v(0) = "insert"
                                            vlPIK2200(1) = 8
                                            vlPIK2200v(1) = "ВЛ_Пикетаж"

                                            Dim vlPIK88 = Form1.Activdoc.SelectionSets.Add("Brirolio179")

                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                ' Under NanoCAD the set is filled in mode 5, which
                                                ' selects all matching objects, and the loop keeps
                                                ' the block reference whose insertion point is
                                                ' within 1 unit of the support point in both X and
                                                ' Y.
                                                vlPIK88.Select(5, vlPIK10Lin1, vlPIK10Lin2, vlPIK2200, vlPIK2200v)

                                                For Each elem In vlPIK88
                                                    If elem.ObjectName = "AcDbBlockReference" Then

                                                        Dim vlPIK49 = New Double(2) {}
                                                        vlPIK49 = elem.Insertionpoint
                                                        If Math.Abs(oPoint(0) - vlPIK49(0)) < 1 And Math.Abs(oPoint(1) - vlPIK49(1)) < 1 Then
                                                            Dim vlPIK8Р1 = elem.GetAttributes()
                                                            Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlPIK8Р1(0).TextString
                                                            Exit For
                                                        End If
                                                    End If
                                                Next

                                            Else
                                                ' For other hosts mode 1 (crossing) limits the set
                                                ' to the 4-unit window, and the first block
                                                ' reference found there is used without a distance
                                                ' check.
                                                vlPIK88.Select(1, vlPIK10Lin1, vlPIK10Lin2, vlPIK2200, vlPIK2200v)

                                                For Each elem In vlPIK88
                                                    If elem.ObjectName = "AcDbBlockReference" Then
                                                        Dim vlPIK8Р1 = elem.GetAttributes()
                                                        Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlPIK8Р1(0).TextString
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                        Catch ex As Exception

                                        End Try

                                    Catch ex As Exception

                                    End Try

                                    ' vl155 is set once the row has been handled, even if a step
                                    ' inside the Try failed. The line then counts as found.
                                    vl155 = 1
                                End If
                            End If
                            If DataGridView10.Item(0, vl5I).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then

                                ' For the 2023 block type, only rows whose column 6 is "Основная
                                ' трасса" are added to the statement; branch rows are skipped
                                ' here.
                                If DataGridView10.Item(6, vl5I).Value = "Основная трасса" Then
                                    Dim vl2Zstolb23 = DataGridView10.Item(1, vl5I).Value
                                    'блок опоры
                                    Dim vlPriv = New Double(2) {}
                                    ' vlPriv is the column 11 point and serves as the start of the
                                    ' direction vector below. oPoint holds the same point and is
                                    ' used for the extent and the picket search.
                                    vlPriv = DataGridView10.Item(11, vl5I).Value


                                    Dim oPoint = DataGridView10.Item(11, vl5I).Value
                                    If oPoint(0) > vl203PIK9Ykrain_2 Then vl203PIK9Ykrain_2 = oPoint(0)
                                    If oPoint(0) < vl203PIK9Ykrain Then vl203PIK9Ykrain = oPoint(0)

                                    If oPoint(1) > vl203PIK9Yobh_2 Then vl203PIK9Yobh_2 = oPoint(1)
                                    If oPoint(1) < vl203PIK9Yobh Then vl203PIK9Yobh = oPoint(1)

                                    Dim Shpon2 As String = ""
                                    Try
                                        ' The name collection from column 18 and from the Value
                                        ' and Tag of column 21 follows the same element positions
                                        ' and "0" rules as for the Нилед type.
                                        If DataGridView10.Item(18, vl5I).Value <> "" And DataGridView10.Item(18, vl5I).Value <> "0" Then
                                            Dim vlFibSplit123 As String = DataGridView10.Item(18, vl5I).Value
                                            Dim Razvet = vlFibSplit123.Split("*")
                                            For vI = 4 To Razvet.Length - 1 Step +3

                                                If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) Then
                                                    Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                    Освещение_ведомость.DataGridView1.Rows.Add()

                                                    Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                End If
                                            Next

                                            Try
                                                If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(0)) Then
                                                    Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(0))
                                                    Освещение_ведомость.DataGridView1.Rows.Add()

                                                    Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(0)

                                                End If
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        If DataGridView10.Item(21, vl5I).Value <> "" And DataGridView10.Item(21, vl5I).Value <> "0" Then

                                            Dim vlFibSplit12 As String() = DataGridView10.Item(21, vl5I).Value.Split("^")

                                            For vl_fib_11 = 0 To vlFibSplit12.Length - 1

                                                Dim Razvet = vlFibSplit12(vl_fib_11).Split("*")

                                                For vI = 1 To Razvet.Length - 1 Step +3
                                                    If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()

                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                    End If
                                                Next

                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    Try
                                        If DataGridView10.Item(21, vl5I).Tag <> "" And DataGridView10.Item(21, vl5I).Tag <> "0" Then

                                            Dim vlFibSplit12 As String() = DataGridView10.Item(21, vl5I).Tag.Split("^")

                                            For vl_fib_11 = 0 To vlFibSplit12.Length - 1
                                                Dim Razvet = vlFibSplit12(vl_fib_11).Split("*")

                                                For vI = 1 To Razvet.Length - 1 Step +3
                                                    If Not Освещение_ведомость.ToolStripComboBox1.Items.Contains(Razvet(vI)) And Razvet(vI + 1) <> "0" Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(Razvet(vI))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()

                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = Razvet(vI)
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' For this block type, the number in column 0 also has the Tag
                                    ' of column 2 appended to the column 3 number.
                                    Try
                                        Освещение_ведомость.DataGridView3.Rows.Add()
                                        Освещение_ведомость.DataGridView3.Item(0, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, vl5I).Value + DataGridView10.Item(2, vl5I).Tag
                                        Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                        Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                        Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""

                                        If DataGridView10.Item(18, vl5I).Value <> "" And DataGridView10.Item(18, vl5I).Value <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(18, vl5I).Value
                                        End If

                                        If DataGridView10.Item(21, vl5I).Value <> "" And DataGridView10.Item(21, vl5I).Value <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(21, vl5I).Value
                                        End If

                                        If DataGridView10.Item(21, vl5I).Tag <> "" And DataGridView10.Item(21, vl5I).Tag <> "0" Then
                                            Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(21, vl5I).Tag
                                        End If

                                        Освещение_ведомость.DataGridView3.Item(4, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vl20vubor1(vl29I)
                                        Освещение_ведомость.DataGridView3.Item(6, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(DISTANCE, vl5I).Value

                                        ' Column 8 follows the same rule as for the Нилед type:
                                        ' the column 1 value over Form1.MASHTAB, or "0" for "2.
                                        ' Только опора".
                                        If DataGridView10.Item(6, vl5I).Value <> "2. Только опора" Then
                                            Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = Format(CDbl(vl2Zstolb23(0).value) / Form1.MASHTAB, Первоначальная.OKRUGLENIE)
                                        Else
                                            Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = "0"
                                        End If

                                        Try
                                            Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""


                                            ' The direction of this support is not read from a
                                            ' stored angle. It is the angle from the X axis of the
                                            ' vector from the column 11 point to the column 12
                                            ' point.
                                            Dim vTochKrepl(2) As Double
                                            vTochKrepl = DataGridView10.Item(12, vl5I).Value

                                            Dim uAng1 As Double = Form1.Activdoc.Utility.AngleFromXAxis(vlPriv, vTochKrepl)

                                            Try
                                                ' Under NanoCAD or BricsCAD, a temporary line is
                                                ' drawn between the same points, its Angle replaces
                                                ' the Utility result, and the line is deleted at
                                                ' once. If this fails, the Utility value is kept.
                                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                    Dim MLin1 = Form1.Activdoc.ModelSpace.AddLine(vlPriv, vTochKrepl)
                                                    uAng1 = MLin1.Angle
                                                    MLin1.delete()
                                                End If
                                            Catch ex As Exception

                                            End Try


                                            ' The turning angle is folded, split into degrees,
                                            ' minutes and seconds, and carried over exactly as for
                                            ' the Нилед type. The 2-degree threshold and the
                                            ' storing of the previous angle also match.
                                            If flv = 1 Then

                                                Dim angGrad = Math.Abs(vl203PIK9Benter - uAng1) * 180.0 / Math.PI
                                                If angGrad > 180 Then
                                                    angGrad = 360 - angGrad
                                                End If

                                                If angGrad >= 2 Then
                                                    Dim vlMName1235 As Double = Int(angGrad)
                                                    Dim vlMName1238 As Double = angGrad - vlMName1235
                                                    Dim vlMName1239 As Double = Int(vlMName1238 * 60)
                                                    Dim vlMName1240 As Double = ((vlMName1238 * 60) - vlMName1239) * 60
                                                    vlMName1240 = Math.Round(vlMName1240)
                                                    If vlMName1240 = 60 Then vlMName1240 = 0 : vlMName1239 += 1
                                                    If vlMName1239 = 60 Then vlMName1239 = 0 : vlMName1235 += 1

                                                    Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlMName1235 & "° " & vlMName1239 & "' " & vlMName1240 & "ʺ"
                                                End If

                                            End If

                                            vl203PIK9Benter = uAng1
                                            flv = 1

                                        Catch ex As Exception

                                        End Try

                                        Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""


                                        ' The picket label lookup repeats the Нилед steps: a
                                        ' 4-unit window, zoom, recreation of "Brirolio179", an
                                        ' insert filter on layer ВЛ_Пикетаж and mode 5 with a
                                        ' 1-unit match under NanoCAD, or mode 1 and the first
                                        ' block reference elsewhere.
                                        Try
                                            'на основной трассе


                                            Dim vlPIK10Lin1(2) As Double
                                            Dim vlPIK10Lin2(2) As Double
                                            Dim vlPIK20Lin1(2) As Double
                                            Dim vlPIK20Lin2(2) As Double

                                            vlPIK10Lin1(0) = oPoint(0) - 2
                                            vlPIK10Lin1(1) = oPoint(1) - 2
                                            vlPIK10Lin1(2) = 0
                                            vlPIK10Lin2(0) = oPoint(0) + 2
                                            vlPIK10Lin2(1) = oPoint(1) + 2
                                            vlPIK10Lin2(2) = 0


                                            vlPIK20Lin1(0) = vlPIK10Lin1(0) - 100
                                            vlPIK20Lin1(1) = vlPIK10Lin1(1) - 100
                                            vlPIK20Lin1(2) = 0
                                            vlPIK20Lin2(0) = vlPIK10Lin2(0) + 100
                                            vlPIK20Lin2(1) = vlPIK10Lin2(1) + 100
                                            vlPIK20Lin2(2) = 0

                                            Form1.Activdoc.Application.ZoomWindow(vlPIK10Lin1, vlPIK10Lin2)

                                            Dim vlMSsel08 = Form1.Activdoc.SelectionSets

                                            For Each elem In vlMSsel08
                                                If elem.Name = "Brirolio179" Then
                                                    elem.Delete()
                                                    Exit For
                                                End If
                                            Next

                                            Dim vlPIK2200(1) As Short
                                            Dim vlPIK2200v(1) As Object

                                            vlPIK2200(0) = 0
                                            vlPIK2200v(0) = "insert"
                                            vlPIK2200(1) = 8
                                            vlPIK2200v(1) = "ВЛ_Пикетаж"

                                            Dim vlPIK88 = Form1.Activdoc.SelectionSets.Add("Brirolio179")

                                            If Form1.progIDstr = "NanoCAD.Application" Then
                                                vlPIK88.Select(5, vlPIK10Lin1, vlPIK10Lin2, vlPIK2200, vlPIK2200v)

                                                For Each elem In vlPIK88
                                                    If elem.ObjectName = "AcDbBlockReference" Then
                                                        Dim vlPIK49 = New Double(2) {}
                                                        vlPIK49 = elem.Insertionpoint
                                                        If Math.Abs(oPoint(0) - vlPIK49(0)) < 1 And Math.Abs(oPoint(1) - vlPIK49(1)) < 1 Then
                                                            Dim vlPIK8Р1 = elem.GetAttributes()
                                                            Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlPIK8Р1(0).TextString
                                                            Exit For
                                                        End If
                                                    End If
                                                Next

                                            Else
                                                vlPIK88.Select(1, vlPIK10Lin1, vlPIK10Lin2, vlPIK2200, vlPIK2200v)

                                                For Each elem In vlPIK88
                                                    If elem.ObjectName = "AcDbBlockReference" Then
                                                        Dim vlPIK8Р1 = elem.GetAttributes()
                                                        Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = vlPIK8Р1(0).TextString
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Catch ex As Exception

                                    End Try

                                    ' This marks the line as found, just as the Нилед branch does.
                                    vl155 = 1
                                End If

                            End If

                        End If
                    Next
                End If

                ' When no row of this line passed the filters and block-type checks, the user is
                ' told that the line was not found, and the zoom corners are left unchanged.
                If vl155 = 0 Then
                    MsgBox("НЕ обнаружена линия: " + vl20vubor1(vl29I), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                Else
                    flagm100 = 1

                    ' The zoom window is the accumulated extent of supports of all lines processed
                    ' so far. If both the X and Y extents collapse to a single value, a 60-unit
                    ' square centred there is used instead. For example, one support at (100, 200)
                    ' gives the window (70, 170)–(130, 230).
                    If vl203PIK9Ykrain <> vl203PIK9Ykrain_2 Or vl203PIK9Yobh <> vl203PIK9Yobh_2 Then
                        vlPIK10Stolb(0) = vl203PIK9Ykrain
                        vlPIK10Stolb(1) = vl203PIK9Yobh

                        vlPIK10Privyazka(0) = vl203PIK9Ykrain_2
                        vlPIK10Privyazka(1) = vl203PIK9Yobh_2
                    Else
                        vlPIK10Stolb(0) = vl203PIK9Ykrain - 30
                        vlPIK10Stolb(1) = vl203PIK9Yobh - 30

                        vlPIK10Privyazka(0) = vlPIK10Stolb(0) + 60
                        vlPIK10Privyazka(1) = vlPIK10Stolb(1) + 60

                    End If

                End If


' Both normal completion and a declined duplicate warning arrive here, so DataGridView10 is
' emptied after every line name.
hhh:
                DataGridView10.RowCount = 0

                ' 201 extra steps are made, and the bar is then set to its maximum, which shows
                ' this line as finished whatever the per-row step count was.
                For v_I = 0 To 200
                    Form4.ProgressBar1.PerformStep()
                Next
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum


            Next
            ' After the last line, 201 more steps are made before the progress form is closed.
            For v_I = 0 To 200
                Form4.ProgressBar1.PerformStep()
            Next

            Try
                Form4.Close()
            Catch ex As Exception

            End Try

            ' The statement is shown only if at least one line yielded supports. The distinct
            ' names are sorted ascending and both grids are left with no current cell or
            ' selection.
            If flagm100 = 1 Then
                Освещение_ведомость.DataGridView1.Sort(Освещение_ведомость.DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                Освещение_ведомость.DataGridView1.CurrentCell = Nothing
                Освещение_ведомость.DataGridView1.ClearSelection()

                Освещение_ведомость.DataGridView3.CurrentCell = Nothing
                Освещение_ведомость.DataGridView3.ClearSelection()
                Освещение_ведомость.ShowDialog()


                Try

                    ' ShowDialog is modal, so the drawing is zoomed to the collected support
                    ' extent only after the user closes the statement form. A failed zoom is
                    ' ignored.
                    Form1.Activdoc.Application.ZoomWindow(vlPIK10Stolb, vlPIK10Privyazka)

                Catch ex As Exception

                End Try


            End If
' Early exits for a missing line, a declined confirmation or an invalid number range land here and
' skip the statement entirely.
hhh1:
        Catch ex As Exception

        End Try

        ' Form4 is closed again here so that paths which jumped to hhh1 also close it. Errors,
        ' such as the form already being closed, are ignored.
        Try
            Form4.Close()
        Catch ex As Exception

        End Try


        ' thread1 is aborted on every path that reaches the end of the handler, and any exception
        ' from the call is ignored.
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try


    End Sub

End Class
