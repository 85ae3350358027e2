' Reverses the numbering and direction of one selected line in a drawing open in AutoCAD, NanoCAD
' or BricsCAD, working from the rows of DataGridView10 that describe its poles. The click handler
' first attaches to the running CAD application over COM and checks a chain of UI preconditions,
' jumping to ERR1 when any of them fails. For each name in Namelinii it walks the grid from the
' last row upward while a second index, ROW0, walks from the first row downward. Each pole's label
' therefore takes the number of the pole at the mirrored position, and each main-line object
' copies values from its neighbour with an angle turned by Pi. The grid and the OKOF flag are
' shared with the rest of the form: both are cleared after each line, and the early jumps and the
' normal end all restore the toolbar and progress bar at ERR1.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Math
Imports System.Management
Imports System.IO.Ports
Imports System.Drawing.Graphics
Imports System.Drawing.Point
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ' MOZHNO99 on the Первоначальная form being 1 stops the command before anything is
        ' touched. The jump to ERR1 only restores the toolbar.
        If My.Forms.Первоначальная.MOZHNO99 = 1 Then GoTo ERR1
        Dim k1, SS As String

        ' Attaches to the running application by its ProgID. GetActiveObject throws when no
        ' instance is registered, which is reported and ends the command. The three blocks test
        ' distinct ProgIDs, so at most one of them runs, and AcadApp and Activdoc keep their
        ' earlier values when progIDstr matches none.
        If progIDstr = "AutoCAD.Application" Then ' !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!! проверка AutoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End Try
            Try
                ' A CAD that is not quiescent is still inside a command, so it is reported busy
                ' and the command stops. An exception from the state query itself is swallowed and
                ' the work goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR1
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then ' !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!! проверка NanoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End Try
            Try
                ' NanoCAD's state is read through GetState rather than GetAcadState, the one
                ' difference from the other two checks.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR1
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then ' !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!! проверка BricsCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR1
                End If
            Catch ex As Exception
            End Try
        End If
        ' Each UI check below ends the command through ERR1. An exception inside a check is
        ' swallowed and skips the rest of its Try block.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End If
        Catch ex As Exception
        End Try
        Try
            ' The reversal handles exactly one line taken whole. linii = 1, an empty line name in
            ' ComboBox6, or RadioButton1 unchecked each refuses it.
            If linii = 1 Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End If
            If ComboBox6.Text = "" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End If
            If RadioButton1.Checked = False Then
                MsgBox("Только вся линия!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End If
        Catch ex As Exception
        End Try

        Try
            ' A red status label is taken to mean the active drawing is not ActName. The user is
            ' told to switch back to it or refresh before trying again.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ERR1
            End If
        Catch ex As Exception
        End Try


        k1 = "Вы уверены, что хотите развернуть ТРАССУ???"
        Dim oPuc = MsgBoxStyle.YesNoCancel
        SS = "Сообщение"
        ' Only Yes continues. No and Cancel, with Abort and Ignore also tested, jump to ERR1.
        Dim mbm = MsgBox(k1, oPuc + vbQuestion + TopMostMsg, SS)
        If mbm = vbNo Or mbm = vbCancel Or mbm = vbAbort Or mbm = vbIgnore Then GoTo ERR1
        ' OTBOR switches on a pole range filter. PERV and POSL are its inclusive lower and upper
        ' keys, compared later with column 38.
        Dim OTBOR = 0, PERV = 0, POSL = 0
        ' A digit run too large for the Integer keys raises an overflow. It is swallowed here, and
        ' the keys keep whatever was set so far.
        Try
            ' The range text is turned into a key from its digit runs: one run n gives n*100000,
            ' two runs a,b give a*100000+b, and three runs a,b,c give a*100000+b*1000+c. So "12"
            ' gives 1200000, "12-3" gives 1200003 and "12-3-4" gives 1203004, while more than
            ' three runs leave the key at 0. An empty start box means 0 and an empty end box means
            ' 100000000.
            If RadioButton2.Checked = True And linii = 0 Then
                OTBOR = 1 : Dim strArr_O As String() : Dim strArrr_O As String() : Dim TEXT_O As String = ""
                If TextBox7.Text = "" Then
                    PERV = 0
                Else
                    TEXT_O = TextBox7.Text
                    strArr_O = (From M As Match In Regex.Matches(TEXT_O, "[0-9]+(\[0-9]+)?")
                                Select M.Groups(0).Value).ToArray()
                    If strArr_O.Length = 1 Then
                        PERV = strArr_O(0) * 100000
                    End If
                    If strArr_O.Length = 2 Then
                        PERV = strArr_O(0) * 100000 + strArr_O(1)
                    End If
                    If strArr_O.Length = 3 Then
                        PERV = strArr_O(0) * 100000 + strArr_O(1) * 1000 + strArr_O(2)
                    End If
                End If
                If TextBox8.Text = "" Then
                    POSL = 100000000
                Else
                    TEXT_O = TextBox8.Text
                    strArrr_O = (From M As Match In Regex.Matches(TEXT_O, "[0-9]+(\[0-9]+)?")
                                Select M.Groups(0).Value).ToArray()
                    If strArrr_O.Length = 1 Then
                        POSL = strArrr_O(0) * 100000
                    End If
                    If strArrr_O.Length = 2 Then
                        POSL = strArrr_O(0) * 100000 + strArrr_O(1)
                    End If
                    If strArrr_O.Length = 3 Then
                        POSL = strArrr_O(0) * 100000 + strArrr_O(1) * 1000 + strArrr_O(2)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Dim OTVET = 0
        ' MIN and MAX are the opposite corners of the window zoomed to at the end, and the third
        ' element of each stays 0. max0/min0 collect X and max1/min1 collect Y, starting from
        ' sentinel values. They are not reset between lines, so the window covers every line
        ' changed.
        Dim MAX = New Double(2) {}
        Dim MIN = New Double(2) {}
        Dim max0 As Double = -100000000 : Dim max1 As Double = -100000000
        Dim min0 As Double = 1000000000 : Dim min1 As Double = 1000000000
        ' x2b3 holds the drawing object found by handle for the current main-line row. It is
        ' reused for the Update and field-update command after each pole.
        Dim x2b3 As Object = Nothing
        Try
            If Namelinii <> "" Then
                ' Namelinii lists line names separated by '^'. Each name is processed in turn, and
                ' the grid is cleared at QQQ before the next one.
                Dim arr() As String = Namelinii.Split(New Char() {"^"c})
                For I = 0 To arr.Length - 1
                    Dim PROV As Integer = 0
                    Dim ERRR As String = ""
                    Dim FIRST As Integer = 0
                    Dim ERRR1 As String = ""
                    Dim proverka As Integer = 0
                    Try
                        ' With OKOF = 0, MASSIVPAM is called with the line name, its errors are
                        ' swallowed, and OKOF becomes 1. Otherwise the progress bar is sized and
                        ' the toolbar buttons are hidden until ERR1 shows them again.
                        If OKOF = 0 Then
                            Try
                                MASSIVPAM(arr(I))
                            Catch ex As Exception
                            End Try
                            OKOF = 1
                        Else

                            ' Maximum equals the row count because PerformStep is called once per
                            ' row walked, including the branch rows consumed in the inner loop.
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            ToolStripButton1.Visible = False
                            ToolStripButton8.Visible = False
                            ToolStripButton11.Visible = False
                            ToolStripButton12.Visible = False
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Each pole number in column 3 is checked against the rows after it, and a
                        ' duplicate is added once to ERRR. It is wrapped in spaces so Contains
                        ' matches whole numbers only, so " 1 " is not found inside " 11 ". For
                        ' example, numbers 1, 2, 1, 2, 1 give ERRR " 1  2 ".
                        For R = 0 To DataGridView10.RowCount - 2
                            If Not ERRR.Contains(" " + DataGridView10(3, R).Value + " ") Then
                                For KR = R + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, R).Value = DataGridView10(3, KR).Value Then
                                        ERRR = ERRR + " " + DataGridView10(3, R).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If ERRR <> "" Then
                            ERRR = "На трассе: " & arr(I) & "-одинаковые опоры №:" & ERRR
                            k1 = ERRR & Chr(13) & "Продолжить???"
                            SS = "Сообщение"                  ' заголовок.
                            mbm = MsgBox(k1, oPuc + vbQuestion + TopMostMsg, SS)
                            ' Declining jumps to QQQ. That skips this line but still clears the
                            ' grid and goes on to the next name.
                            If mbm = vbNo Or mbm = vbCancel Or mbm = vbAbort Or mbm = vbIgnore Then
                                GoTo QQQ
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' ROW0 walks from the top while K walks from the bottom, and the main-line
                    ' number read at ROW0 is written onto the pole at K. For example, with three
                    ' main-line rows numbered 1, 2, 3 and no branches, row 2 gets 1, row 1 gets 2,
                    ' and row 0 gets 3.
                    Dim ROW0 = 0
                    If DataGridView10.RowCount <> 0 Then
                        For K = DataGridView10.RowCount - 1 To 0 Step -1
                            ToolStripProgressBar1.PerformStep()
                            Dim VIBOR As Integer = 0
                            ' With the range filter on, a row is changed only if its number is not
                            ' "-//-" and its column 38 key lies between PERV and POSL. Rows
                            ' outside the range are still counted on the progress bar.
                            If OTBOR = 1 Then
                                If DataGridView10(3, K).Value <> "-//-" Then
                                    If PERV <= DataGridView10(38, K).Value And POSL >= DataGridView10(38, K).Value Then VIBOR = 1
                                End If
                            Else
                                VIBOR = 1
                            End If
                            If VIBOR = 1 Then
                                ' Column 7 marks main-line rows. For these, column 11 gives the
                                ' pole's point, column 1 an indexed set of values read through
                                ' .value, column 17 an indexed set of text items, and column 0 the
                                ' handle resolved by HandleToObject.
                                If DataGridView10(7, K).Value = "Магистральная линия" Then

                                    Dim x4, x5, x2, x1, y, Y1 As Object
                                    x4 = Nothing : x5 = Nothing : x2 = Nothing : x1 = Nothing : y = Nothing : Y1 = Nothing

                                    x4 = DataGridView10(11, K).Value
                                    x2 = DataGridView10(1, K).Value
                                    x2b3 = Activdoc.HandleToObject(DataGridView10(0, K).Value)

                                    y = DataGridView10(17, K).Value

                                    Dim XR = 0.0, YR = 0.0, XR_N = 0.0, YR_N = 0.0
                                    ' Row 0 is the last pole reached and has no row above it to
                                    ' copy from, so it is handled in the Else branch further down.
                                    If K <> 0 Then
                                        ' A pole whose own type in x2(23) is a branch gets the
                                        ' number "n-1", where n is one less than the last digit
                                        ' run of the number at ROW0. ROW0 is not advanced here.
                                        ' For example, ROW0 number "7" gives "6-1".
                                        If x2(23).value = "3. Ответвление" Or x2(23).value = "6. Ответвление (без выноски провода)" Then
                                            Dim text_2 As String = DataGridView10(3, ROW0).Value
                                            Dim strArr_2 = (From M As Match In Regex.Matches(text_2, "[0-9]+(\[0-9]+)?")
                                                           Select M.Groups(0).Value).ToArray()
                                            If strArr_2.Length = 1 Then
                                                ' The label is MText: \L underlines the pole name,
                                                ' and \P starts a second line holding this row's
                                                ' DISTANCE column value.
                                                y(1).TextString = "{\L" + DataGridView10(2, K).Value + CStr(CDbl(strArr_2(strArr_2.Length - 1)) - 1) + "-1" + "}\P" + DataGridView10(DISTANCE, K).Value
                                            Else
                                                y(1).TextString = "{\L" + DataGridView10(2, K).Value + CStr(CDbl(strArr_2(strArr_2.Length - 1)) - 1) + "-1" + "}\P" + DataGridView10(DISTANCE, K).Value
                                            End If
                                        Else
                                            ' ROW0 skips forward to the next main-line row. Its
                                            ' prefix and number become this pole's label, and ROW0
                                            ' then moves past it.
                                            Do While DataGridView10(7, ROW0).Value <> "Магистральная линия"
                                                ROW0 = ROW0 + 1
                                            Loop
                                            y(1).TextString = "{\L" + DataGridView10(2, ROW0).Value + CStr(DataGridView10(3, ROW0).Value) + "}\P" + DataGridView10(DISTANCE, K).Value
                                            ROW0 = ROW0 + 1
                                            ' Consumes the branch rows between this pole and the
                                            ' previous main-line row. K is decremented inside the
                                            ' loop, so the For loop resumes from that main-line
                                            ' row, and PerformStep keeps the bar in step with the
                                            ' skipped rows. strArr_3_2(1) needs at least two digit
                                            ' runs in the branch number. Otherwise the exception
                                            ' reaches the outer Try, which tells the user and clears
                                            ' the grid.
                                            Do While DataGridView10(7, K - 1).Value <> "Магистральная линия"
                                                ToolStripProgressBar1.PerformStep()
                                                Y1 = DataGridView10(17, K - 1).Value
                                                Dim text_3_2 As String = DataGridView10(3, K - 1).Value
                                                Dim strArr_3_2 = (From M As Match In Regex.Matches(text_3_2, "[0-9]+(\[0-9]+)?")
                                                                  Select M.Groups(0).Value).ToArray()
                                                ' ROW0 is moved onto a main-line row but not past
                                                ' it, so every branch row in this run takes the same
                                                ' main-line number. For example, main number "12"
                                                ' and branch number "5-2" give "12-2".
                                                Do While DataGridView10(7, ROW0).Value <> "Магистральная линия"
                                                    ROW0 = ROW0 + 1
                                                Loop
                                                Dim text_3 As String = DataGridView10(3, ROW0).Value
                                                Dim strArr_3 = (From M As Match In Regex.Matches(text_3, "[0-9]+(\[0-9]+)?")
                                                               Select M.Groups(0).Value).ToArray()
                                                If strArr_3.Length = 1 Then
                                                    Y1(1).TextString = "{\L" + DataGridView10(2, K - 1).Value + strArr_3(strArr_3.Length - 1) + "-" + strArr_3_2(1) + "}\P" + DataGridView10(DISTANCE, K - 1).Value
                                                Else
                                                    Y1(1).TextString = "{\L" + DataGridView10(2, K - 1).Value + strArr_3(strArr_3.Length - 1) + "-" + strArr_3_2(1) + "}\P" + DataGridView10(DISTANCE, K - 1).Value
                                                End If
                                                K = K - 1
                                            Loop

                                            ' After the branch rows, row K-1 is the neighbouring
                                            ' main-line pole. Y1, x5 and x1 are its text items,
                                            ' point and values, and this pole copies from them.
                                            Y1 = DataGridView10(17, K - 1).Value
                                            x5 = DataGridView10(11, K - 1).Value
                                            x1 = DataGridView10(1, K - 1).Value

                                            If progIDstr = "NanoCAD.Application" Then

                                                Dim X0 As Double = x2b3.Insertionpoint(0)
                                                Dim Y0 As Double = x2b3.Insertionpoint(1)

                                                Dim Point1Center As Double()
                                                ReDim Point1Center(2)
                                                Dim Point21Center As Double()
                                                ReDim Point21Center(2)
                                                ' In the NanoCAD path, the object is moved onto the
                                                ' neighbour's point and values 5, 6, 24, 11, 7 and 9
                                                ' are copied from x1 while it sits there. The object
                                                ' is then moved back to its own point, and values 5
                                                ' and 6 are overwritten again below.
                                                Point1Center = DataGridView10(11, K - 1).Value

                                                Point21Center = x2b3.Insertionpoint

                                                x2b3.Move(Point21Center, Point1Center)
                                                x2b3.Update()

                                                x2(5).value = x1(5).value
                                                x2(6).value = x1(6).value
                                                x2(24).value = x1(24).value
                                                ' When x1(24) is 1, value 11 gets Pi added, a half
                                                ' turn. Otherwise it is copied unchanged.
                                                If x1(24).value = CShort(1) Then
                                                    x2(11).value = x1(11).value + Pi
                                                Else
                                                    x2(11).value = x1(11).value
                                                End If
                                                x2(7).value = x1(7).value
                                                x2(9).value = x1(9).value

                                                x2b3.Move(Point1Center, Point21Center)
                                                ' XR,YR and XR_N,YR_N are the absolute positions of
                                                ' the neighbour's two offset points, i.e. values 5,6
                                                ' and 3,4 added to its point x5. Subtracting this
                                                ' pole's point x4 re-expresses them relative to this
                                                ' pole. For example, a neighbour at (100, 50) with
                                                ' offset (10, 0) gives (110, 50), and with this pole
                                                ' at (80, 50) the stored offset becomes (30, 0).
                                                XR = x5(0) + x1(5).value
                                                YR = x5(1) + x1(6).value
                                                XR_N = x5(0) + x1(3).value
                                                YR_N = x5(1) + x1(4).value

                                                ' Value 0 is copied as it is, and value 1 gets Pi
                                                ' added. Value 0 is also what the NanoCAD "L=" label
                                                ' shows below.
                                                x2(0).value = x1(0).value
                                                x2(1).value = x1(1).value + Pi
                                                x2(5).value = XR - x4(0)
                                                x2(6).value = YR - x4(1)
                                                x2(3).value = XR_N - x4(0)
                                                x2(4).value = YR_N - x4(1)

                                            Else
                                                ' The other CADs get the same offsets and values
                                                ' without moving the object. Value 24 is set to 0
                                                ' and then to x1's value, and value 11 is copied
                                                ' without the Pi turn.
                                                XR = x5(0) + x1(5).value
                                                YR = x5(1) + x1(6).value
                                                XR_N = x5(0) + x1(3).value
                                                YR_N = x5(1) + x1(4).value
                                                x2(0).value = x1(0).value
                                                x2(1).value = x1(1).value + Pi
                                                x2(24).value = CShort(0)
                                                x2(5).value = XR - x4(0)
                                                x2(6).value = YR - x4(1)
                                                x2(3).value = XR_N - x4(0)
                                                x2(4).value = YR_N - x4(1)
                                                x2(11).value = x1(11).value
                                                x2(24).value = x1(24).value
                                                x2(7).value = x1(7).value
                                                x2(9).value = x1(9).value

                                            End If

                                            ' A neighbour that is a branch pole hands on type "2.
                                            ' Только опора" instead of its own type. Any other
                                            ' type is copied.
                                            If x1(23).value = "3. Ответвление" Or x1(23).value = "6. Ответвление (без выноски провода)" Then
                                                x2(23).value = "2. Только опора"
                                            Else
                                                x2(23).value = x1(23).value
                                            End If

                                            ''''''''''''''''''''''''''''''''''связка с точками
                                            Try

                                                ' Visibility of text items 1, 0 and 5 follows the
                                                ' neighbour's, and failures are ignored.
                                                y(1).invisible = Y1(1).invisible
                                                y(0).invisible = Y1(0).invisible
                                                y(5).invisible = Y1(5).invisible

                                            Catch ex As Exception
                                            End Try
                                        End If

                                        ' Y1(14) holds '^'-separated records of '*'-separated
                                        ' fields. In each record, field 5, when set, is replaced
                                        ' by x2(0) minus it; for example, x2(0) = 120 and field
                                        ' "30" give "90.00" in the current culture's format. An
                                        ' empty or "0" source yields "0". A record with fewer than
                                        ' six fields, or Y1 still Nothing on the branch path,
                                        ' throws and leaves y(14) unchanged.
                                        Try
                                            Dim txt As String = "0"
                                            If Y1(14).TextString <> "" And Y1(14).TextString <> "0" Then
                                                Dim arr1() As String = Y1(14).TextString.ToString.Split(New Char() {"^"c})
                                                For ar1 As Integer = 0 To arr1.Length - 1
                                                    Dim words1() As String = arr1(ar1).Split(New Char() {"*"c})
                                                    If words1(5) <> "0" And words1(5) <> "" Then
                                                        words1(5) = Format(CDbl(x2(0).value) - CDbl(words1(5)), "0.00")
                                                    End If
                                                    Dim txt1 As String = ""
                                                    For w1 = 0 To words1.Length - 1
                                                        If txt1 = "" Then
                                                            txt1 = words1(w1)
                                                        Else
                                                            txt1 = txt1 & "*" & words1(w1)
                                                        End If
                                                    Next w1

                                                    If ar1 = 0 Then
                                                        txt = txt1
                                                    Else
                                                        txt = txt & "^" & txt1
                                                    End If
                                                Next ar1
                                            End If
                                            y(14).TextString = txt
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' Row 0's column 6 type decides its label. For a branch,
                                        ' ROW0 is walked back to a main-line row, and the label is
                                        ' "m-1", where m is the first digit run when there is only
                                        ' one and the second otherwise.
                                        If DataGridView10(6, K).Value = "3. Ответвление" Or DataGridView10(6, K).Value = "6. Ответвление (без выноски провода)" Then
                                            Do While DataGridView10(7, ROW0).Value <> "Магистральная линия"
                                                ROW0 = ROW0 - 1
                                            Loop
                                            Dim text_4 As String = DataGridView10(3, ROW0).Value
                                            Dim strArr_4 = (From M As Match In Regex.Matches(text_4, "[0-9]+(\[0-9]+)?")
                                                            Select M.Groups(0).Value).ToArray()
                                            If strArr_4.Length = 1 Then
                                                y(1).TextString = "{\L" + DataGridView10(2, K).Value + strArr_4(0) + "-1" + "}\P" + DataGridView10(DISTANCE, K).Value
                                            Else
                                                y(1).TextString = "{\L" + DataGridView10(2, K).Value + strArr_4(1) + "-1" + "}\P" + DataGridView10(DISTANCE, K).Value
                                            End If

                                        Else
                                            ' Otherwise row 0 takes the prefix and number at ROW0
                                            ' without advancing. A "1. Основной" pole becomes "2.
                                            ' Только опора" in x2(23).
                                            y(1).TextString = "{\L" + DataGridView10(2, ROW0).Value + CStr(DataGridView10(3, ROW0).Value) + "}\P" + DataGridView10(DISTANCE, K).Value
                                            If DataGridView10(6, K).Value = "1. Основной" Then
                                                x2(23).value = "2. Только опора"
                                            End If

                                        End If

                                    End If
                                    ' The pole's point widens the zoom bounds. This runs for every
                                    ' selected main-line pole, row 0 included.
                                    If x4(0) > max0 Then
                                        max0 = x4(0)
                                    End If
                                    If x4(0) < min0 Then
                                        min0 = x4(0)
                                    End If
                                    If x4(1) > max1 Then
                                        max1 = x4(1)
                                    End If
                                    If x4(1) < min1 Then
                                        min1 = x4(1)
                                    End If
                                    Try
                                        If progIDstr = "NanoCAD.Application" Then
                                            ' For NanoCAD, the length label is written here from
                                            ' x2(0) divided by MASHTAB, with one decimal and a
                                            ' point as separator. For example, x2(0) = 2500 and
                                            ' MASHTAB = 100 give "L= 25.0 м". The other two CADs
                                            ' refresh the object's fields by command instead.
                                            y(5).TextString = "L= " & Format(CDbl(x2(0).value) / MASHTAB, "0.0").Replace(",", ".") & " м"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    x2b3.Update()
                                    If progIDstr = "AutoCAD.Application" Then
                                        Try
                                            Dim T1 As Object = x2b3
                                            Dim CMD As String = "_UPDATEFIELD "
                                            ' The command selects the object through the AutoLISP
                                            ' expression (handent "handle"), and the trailing
                                            ' carriage returns close the selection and the
                                            ' command. The underscore prefix calls the English
                                            ' command name.
                                            Dim HND As String = "(handent """ + T1.Handle + """" + ")"
                                            CMD = CMD & HND & vbCr
                                            Activdoc.SendCommand(CMD & vbCr)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                        Try
                                            Dim T1 As Object = x2b3
                                            ' BricsCAD gets the same command, without the
                                            ' underscore prefix.
                                            Dim CMD As String = "UPDATEFIELD "
                                            Dim HND As String = "(handent """ + T1.Handle + """" + ")"
                                            CMD = CMD & HND & vbCr
                                            Activdoc.SendCommand(CMD & vbCr)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' FIRST records that at least one main-line pole of this line
                                    ' was changed. Without it, the line is reported as not found.
                                    FIRST = 1
                                Else
                                    ' A branch row met directly in the walk is renumbered from the
                                    ' next row at ROW0 that is main-line and not of branch type,
                                    ' and ROW0 is not moved past it. The label is prefix + main
                                    ' number (its second digit run when it has several) + "-" +
                                    ' the branch number's second digit run. A branch number with a
                                    ' single run throws, and its label is left unchanged.
                                    Try
                                        Dim x3 As Object = Nothing
                                        x3 = DataGridView10(17, K).Value

                                        Dim text_2 As String = DataGridView10(3, K).Value
                                        Dim strArr_2 = (From M As Match In Regex.Matches(text_2, "[0-9]+(\[0-9]+)?")
                                                       Select M.Groups(0).Value).ToArray()

                                        Do While DataGridView10(7, ROW0).Value <> "Магистральная линия" Or DataGridView10(6, ROW0).Value = "3. Ответвление" Or DataGridView10(6, ROW0).Value = "6. Ответвление (без выноски провода)"
                                            ROW0 = ROW0 + 1
                                        Loop
                                        Dim text_3 As String = DataGridView10(3, ROW0).Value
                                        Dim strArr_3 = (From M As Match In Regex.Matches(text_3, "[0-9]+(\[0-9]+)?")
                                                       Select M.Groups(0).Value).ToArray()
                                        If strArr_3.Length = 1 Then
                                            x3(1).TextString = "{\L" + DataGridView10(2, K).Value + strArr_3(0) + "-" + strArr_2(1) + "}\P" + DataGridView10(DISTANCE, K).Value

                                        Else
                                            x3(1).TextString = "{\L" + DataGridView10(2, K).Value + strArr_3(1) + "-" + strArr_2(1) + "}\P" + DataGridView10(DISTANCE, K).Value

                                        End If
                                    Catch ex As Exception
                                    End Try

                                End If
                            End If
                        Next K
                    End If
                    ' FIRST = 0 means no main-line pole was changed, for example when the grid was
                    ' empty or the range filter matched none.
                    If FIRST = 0 Then
                        MsgBox("НЕ обнаружена линия: " & arr(I), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        OTVET = 1
                        ' The collected box is used unless both its width and height are zero. An
                        ' all-in-one-point box is replaced by a 60-unit square around it: a pole
                        ' at (500, 200) gives corners (470, 170) and (530, 230).
                        If Not (max0 = min0) Or Not (max1 = min1) Then
                            MIN(0) = min0 : MIN(1) = min1
                            MAX(0) = max0 : MAX(1) = max1
                        Else
                            MIN(0) = min0 - 30 : MIN(1) = min1 - 30
                            MAX(0) = MIN(0) + 60 : MAX(1) = MIN(1) + 60
                        End If
                    End If
QQQ:
                    ' QQQ runs for every name, a declined one included. Clearing the grid and
                    ' resetting OKOF makes the next name go through MASSIVPAM again.
                    DataGridView10.RowCount = 0 : OKOF = 0 : ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next I
            End If
        Catch ex As Exception
            ' A line left half done is cleared as at QQQ, so the next command reads the drawing again.
            DataGridView10.RowCount = 0 : OKOF = 0
            MsgBox("Не удалось развернуть трассу: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
        ' OTVET is set once any line was changed. Only then is the CAD refreshed, zoomed to the
        ' collected bounds and success reported, with errors from each step ignored.
        If OTVET = 1 Then
            Try
                AcadApp.Update()
            Catch ex As Exception
            End Try

            Try
                Activdoc.Application.ZoomWindow(MIN, MAX)
            Catch ex As Exception
            End Try
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

        End If
' The early jumps and the normal end all arrive here. The toolbar buttons hidden during the walk
' are shown again, and the progress bar is hidden and reset to zero.
ERR1:
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0
    End Sub
End Class
