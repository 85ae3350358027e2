' Builds the input for the Охранная_зона (power-line protection zone) form from the supports of
' one or more named lines in a running AutoCAD, NanoCAD or BricsCAD drawing. After a chain of
' guard checks and a confirmation, it reads the drawing's scale and coefficient custom properties.
' It can limit supports to a number range or to blocks picked on screen, then calls MASSIVPAM or
' MASSIVVIBPAM for each name in Namelinii and walks the rows of DataGridView10. Each included row
' becomes a support in DataGridView3, linked to a group row in DataGridView2 keyed by type,
' distance and wire list; distinct wires go to DataGridView1, and each new wire adds spacing
' columns to DataGridView2. Spacing values are then taken from Первоначальная_База.DataGridView3,
' the dialog is shown modally and the CAD view is zoomed to the supports' bounding box, while OKOF
' and DataGridView10 carry state between names and runs.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as one pass with no return value. The guard checks stop by jumping (GoTo) to the
    ''' closing block at the end, which shows the toolbar buttons again and hides the progress bar;
    ''' the normal path falls through to the same block.
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem55.Click
        ' When Первоначальная.MOZHNO99 is 1 the whole command is skipped and only the closing
        ' toolbar restore runs.
        If Первоначальная.MOZHNO99 = 1 Then GoTo 11

        ' For each supported CAD program id, the running instance is attached through COM with
        ' Marshal.GetActiveObject and its active document becomes Activdoc. If the attach throws,
        ' the user is told the program is not running and the command stops. If progIDstr matches
        ' none of the three ids, AcadApp and Activdoc keep whatever values they already hold.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End Try
            Try
                ' A program that is not quiescent, for example one with a command in progress,
                ' stops the command. If the state query itself throws, the error is ignored and
                ' the command goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 11
                End If
            Catch ex As Exception

            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End Try
            Try
                ' NanoCAD is asked for its state through GetState, while the AutoCAD and BricsCAD
                ' branches call GetAcadState; the rest of the check is the same.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 11
                End If
            Catch ex As Exception

            End Try
        End If

        ' BricsCAD is driven through the same AutoCAD-style calls as the AutoCAD branch, only
        ' under its own program id and messages.
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 11
                End If
            Catch ex As Exception

            End Try
        End If

        ' While the Линии list is still visible the command refuses to start, and the message asks
        ' the user to pick from that list and press OK first.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End If
        Catch ex As Exception

        End Try

        Try
            ' A value of 1 in linii stops the command with a one-line-only message; otherwise an
            ' empty ComboBox6 means no line name was chosen. Errors thrown inside these checks are
            ' swallowed and the command continues.
            If linii = 1 Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            ElseIf ComboBox6.Text = "" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End If
        Catch ex As Exception

        End Try

        Try
            ' A red status label marks that the active drawing is no longer the one named by
            ' ActName; the user must switch back to that file or refresh it before going on.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11
            End If
        Catch ex As Exception

        End Try

        ' Range mode (RadioButton2) needs at least one of the two support numbers. With only one
        ' field filled, the other end of the range is left open when the bounds are parsed below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 11
        End If

        ' Confirmation prompt. btnFrm1 and headFrm1 are reused later for the duplicate-support
        ' question, so that prompt also uses the YesNoCancel style.
        Dim oblFrm1 As String, msgFrm1 As String, btnFrm1 As MsgBoxStyle, headFrm1 As String, ansFrm1 As MsgBoxResult
        oblFrm1 = "Вы уверены, что хотите построить охранную зону ВЛ???"
        btnFrm1 = MsgBoxStyle.YesNoCancel
        headFrm1 = "Сообщение"
        ansFrm1 = MsgBox(oblFrm1, btnFrm1 + MsgBoxStyle.Question + TopMostMsg, headFrm1)
        ' Only Yes continues; every other answer, including those the YesNoCancel style cannot
        ' produce, jumps to the closing block.
        If ansFrm1 = MsgBoxResult.No Or ansFrm1 = MsgBoxResult.Cancel Or ansFrm1 = MsgBoxResult.Abort Or ansFrm1 = MsgBoxResult.Ignore Then GoTo 11

        ' Resets the Охранная_зона form before it is refilled: the zone type is cleared, all three
        ' grids lose their rows, and DataGridView2 drops the spacing columns added by an earlier
        ' run.
        Try
            Охранная_зона.ComboBox1.Text = Nothing
            Охранная_зона.DataGridView1.RowCount = 0
            Охранная_зона.DataGridView2.RowCount = 0
            Охранная_зона.DataGridView3.RowCount = 0
            Dim d As Integer = Охранная_зона.DataGridView2.ColumnCount - 1
            ' Columns are removed from the last index down to 3, so each RemoveAt leaves the lower
            ' indices unchanged while it runs; the first three fixed columns stay. With three or
            ' fewer columns the loop body does not run.
            For s As Integer = d To 3 Step -1
                Охранная_зона.DataGridView2.Columns.RemoveAt(s)
            Next
        Catch ex As Exception

        End Try

        ' MASHMOZHNO stays 1 only across the two custom-property reads below and is set back to 0
        ' right after them.
        MASHMOZHNO = 1 'масштаб можно менять
        Try
            Dim sMod As String = ""
            ' The scale is stored in the drawing as the custom property Масштаб_ЛЭП_ПРО. Its text
            ' goes into ComboBox14, and the selected index then sets MASHTAB: 0→10, 1→5, 2→2, 3→1,
            ' 4→0.5, 5→0.2. For example, text that selects the second item gives MASHTAB = 5; any
            ' index outside 0 to 5 leaves MASHTAB unchanged.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", sMod)
            ComboBox14.Text = sMod
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ex As Exception
            ' If reading the property throws, the scale currently in ComboBox14 is written to the
            ' drawing as a new custom property, so the next run can read it back.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try
        Try
            Dim sKoef As String = ""
            ' The coefficient is kept in the drawing with a dot as decimal mark and shown in
            ' TextBox16 with a comma; the two Replace calls convert between the forms, so a stored
            ' "1.25" shows as "1,25".
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", sKoef)
            TextBox16.Text = sKoef.Replace(".", ",")
        Catch ex As Exception
            ' On failure the text box value is stored with its commas turned into dots, the
            ' reverse of the conversion used when reading.
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0

        ' ot = 1 switches on the support-number range filter in the main loop; d1 and d2 are the
        ' lower and upper bounds that column 38 of DataGridView10 is compared against.
        Dim ot As Integer = 0
        Dim d1 As Integer = 0
        Dim d2 As Integer = 0

        Try
            ' The range is parsed only in range mode and when linii is 0; otherwise ot stays 0 and
            ' every row passes the filter.
            If RadioButton2.Checked = True And linii = 0 Then
                ot = 1
                Dim str As String = ""
                'от
                If TextBox7.Text = "" Then
                    ' An empty start field gives 0 as the lower bound.
                    d1 = 0
                Else
                    str = TextBox7.Text
                    ' Each digit run found in the text becomes one element of res, so "12/3" gives
                    ' {"12","3"}. The parts are packed as first×100000, plus second×1000 when
                    ' there are three parts, plus the last part: "12" → 1200000, "12/3" → 1200003,
                    ' "12/3/4" → 1203004. With no digits or more than three runs, none of the
                    ' assignments apply and d1 stays 0.
                    Dim MC8 As MatchCollection = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                    Dim res = MC8.Cast(Of Match)() _
        .Select(Function(M) M.Groups(0).Value) _
        .ToArray()
                    If res.Length = 1 Then d1 = res(0) * 100000
                    If res.Length = 2 Then d1 = res(0) * 100000 + res(1)
                    If res.Length = 3 Then d1 = res(0) * 100000 + res(1) * 1000 + res(2)
                End If
                'по
                If TextBox8.Text = "" Then
                    ' An empty end field gives 100000000 as the upper bound, which leaves the
                    ' range open upward.
                    d2 = 100000000
                Else
                    str = TextBox8.Text
                    ' Same packing as for the start number. When none of the three cases applies,
                    ' d2 keeps its initial 0, and only rows whose column 38 value is at most 0 can
                    ' pass.
                    Dim MC8 As MatchCollection = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                    Dim res = MC8.Cast(Of Match)() _
        .Select(Function(M) M.Groups(0).Value) _
        .ToArray()
                    If res.Length = 1 Then d2 = res(0) * 100000
                    If res.Length = 2 Then d2 = res(0) * 100000 + res(1)
                    If res.Length = 3 Then d2 = res(0) * 100000 + res(1) * 1000 + res(2)
                End If

            End If
        Catch ex As Exception

        End Try
        '---------------------------------------
        Dim pointBig(2) As Double 'точки охранной зоны
        ' After the dialog closes, the view is zoomed to the window from pointBig (lower-left) to
        ' pointSmall (upper-right); the third element of each point stays 0.
        Dim pointSmall(2) As Double 'точки охранной зоны
        ' y becomes 1 once any line name yields at least one included support, and only then are
        ' the spacings filled and the Охранная_зона dialog shown.
        Dim y As Integer = 0
        Dim minim2 As String = ""
        ' Running bounding box of the included supports' X and Y. These are declared outside the
        ' line-name loop, so with several names the box covers all of them; the first point
        ' replaces the starting values.
        Dim minimX3 As Double = 1000000000
        Dim maximX3 As Double = -100000000
        Dim minimY3 As Double = 1000000000
        Dim maximY3 As Double = -100000000
        ' Holds the on-screen selection set in selection mode; it is passed to MASSIVVIBPAM for
        ' each line name.
        Dim objectCollection2 As Object = Nothing

        ' Selection mode (RadioButton4): the user picks support blocks in the drawing, and only
        ' those are handed on for each line name.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD's current selection is cleared first by sending the UnSelectAll
                    ' command with a carriage return.
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception
                End Try
            End If

            ' The CAD main window is found by process name and brought to the foreground so the
            ' user can pick in it. When no such process exists, the index 0 lookup throws and the
            ' window switch is skipped.
            Try
                Dim thisProcess1 As New Process
                If progIDstr = "AutoCAD.Application" Then
                    thisProcess1 = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ' NanoCAD is looked up under the process name ncad first and, if that
                        ' lookup throws, under nano.
                        thisProcess1 = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        thisProcess1 = Process.GetProcessesByName("nano")(0)
                    End Try

                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    thisProcess1 = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(thisProcess1.MainWindowHandle)
            Catch ex As Exception

            End Try

            Try
                ' System-modal prompt telling the user to select supports; the on-screen pick
                ' starts only after it is dismissed.
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception

            End Try


            Dim objectCollection As Object = Nothing
            Try
                objectCollection = Activdoc.SelectionSets

                ' Any earlier selection set named "Dorlalin" is deleted first, because adding a set
                ' whose name already exists fails.
                For Each objectCollection2 In objectCollection
                    If objectCollection2.Name = "Dorlalin" Then
                        objectCollection2.Delete()
                        Exit For
                    End If
                Next



                ' Filter passed to SelectOnScreen: DXF group code 0 (entity type) with the value
                ' insert, so only block references can be picked.
                Dim dgd(0) As Short
                Dim pdg(0) As Object
                dgd(0) = 0
                pdg(0) = "insert"
                ' The set is created under the same name on each run, after the old one was
                ' deleted; picking then happens interactively in the CAD window.
                objectCollection2 = Activdoc.SelectionSets.Add("Dorlalin")
                objectCollection2.SelectOnScreen(dgd, pdg)
                ' An empty pick stops the command with a message. Any COM error during selection
                ' also jumps to the closing block, but without a message.
                If objectCollection2.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo 11
                End If
            Catch ex As Exception
                GoTo 11
            End Try
        End If


        Try
            ' Namelinii may hold several line names joined by ^. Each name is processed in turn
            ' and its results are added to the same Охранная_зона tables; an empty Namelinii skips
            ' all processing and no dialog is shown.
            If Namelinii <> "" Then
                Dim sNamelinii() As String = Namelinii.Split(New Char() {CChar("^")})
                For i As Integer = 0 To sNamelinii.Length - 1
                    Dim jk As Integer = 0
                    Dim da As String = ""
                    Dim d3 As Integer = 0
                    Dim d4 As String = ""

                    Try
                        ' With OKOF at 0, this name is first handed to MASSIVVIBPAM (with the
                        ' picked set) in selection mode, otherwise to MASSIVPAM, and
                        ' DataGridView10 is read afterwards. Errors from either call are ignored,
                        ' and OKOF is then set to 1.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(sNamelinii(i), objectCollection2)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(sNamelinii(i))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' With OKOF already 1, DataGridView10 is used as it stands. The
                            ' progress bar gets one step per row, and the toolbar buttons are
                            ' hidden until the closing block shows them again.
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
                        ' Finds support numbers (column 3) that occur in more than one row. Each
                        ' row except the last is compared with the rows after it, and a number
                        ' already in da is not searched again. For rows numbered 1, 2, 2, 3, 2, da
                        ' becomes " 2 ". Padding with spaces keeps " 2 " from matching inside " 12
                        ' ".
                        For k As Integer = 0 To DataGridView10.RowCount - 2
                            If Not da.Contains(" " + DataGridView10.Item(3, k).Value + " ") Then
                                For k1 As Integer = k + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, k).Value = DataGridView10.Item(3, k1).Value Then
                                        da = da + " " + DataGridView10.Item(3, k).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' Duplicates are reported for this line name. Only Yes goes on; any other
                        ' answer skips this name's processing and goes straight to its cleanup
                        ' step, which still runs.
                        If da <> "" Then
                            da = "На трассе: " + sNamelinii(i) + "-одинаковые опоры №:" + da
                            oblFrm1 = da + Chr(13) + "Продолжить???"
                            headFrm1 = "Сообщение"
                            ansFrm1 = MsgBox(oblFrm1, btnFrm1 + MsgBoxStyle.Question + TopMostMsg, headFrm1)
                            If ansFrm1 = MsgBoxResult.No Or ansFrm1 = MsgBoxResult.Cancel Or ansFrm1 = MsgBoxResult.Abort Or ansFrm1 = MsgBoxResult.Ignore Then GoTo 6
                        End If

                    Catch ex As Exception
                    End Try

                    ' Main pass over DataGridView10. Each included row adds one support row to
                    ' DataGridView3 and links it to a group row in DataGridView2, creating that
                    ' group, its wires in DataGridView1 and their spacing columns when they are
                    ' new.
                    If DataGridView10.RowCount <> 0 Then
                        For k As Integer = 0 To DataGridView10.RowCount - 1
                            ' One progress step per row, whether or not the row is included.
                            ToolStripProgressBar1.PerformStep()


                            Dim flagIN As Integer = 0 'вхождение в интервал
                            ' With the range filter on, a row is included only if its number is
                            ' not "-//-" and column 38 lies between d1 and d2, both ends
                            ' inclusive; without the filter every row is included.
                            If ot = 1 Then
                                If DataGridView10.Item(3, k).Value <> "-//-" Then
                                    If d1 <= DataGridView10.Item(38, k).Value And d2 >= DataGridView10.Item(38, k).Value Then
                                        flagIN = 1
                                    End If
                                End If

                            Else
                                flagIN = 1
                            End If

                            If flagIN = 1 Then
                                ' Rows whose column 6 is one of the two Ответвление kinds are left
                                ' out entirely: they add nothing to the tables, to the bounding
                                ' box or to d3.
                                If DataGridView10.Item(6, k).Value <> "3. Ответвление" And DataGridView10.Item(6, k).Value <> "6. Ответвление (без выноски провода)" Then
                                    Dim pointMassZ As Object = Nothing
                                    Dim pointMass1(2) As Double
                                    ' Column 11 holds the support's coordinate array (X at index
                                    ' 0, Y at index 1). Column 1 holds an indexed object whose
                                    ' items 17 and 1 fill DataGridView3 columns 4 and 5.
                                    pointMass1 = DataGridView10.Item(11, k).Value
                                    pointMassZ = DataGridView10.Item(1, k).Value

                                    Dim pointMass As Object = Nothing
                                    pointMass = DataGridView10.Item(11, k).Value
                                    ' Extends the bounding box with this support's X and Y.
                                    If pointMass(0) > maximX3 Then maximX3 = pointMass(0)
                                    If pointMass(0) < minimX3 Then minimX3 = pointMass(0)
                                    If pointMass(1) > maximY3 Then maximY3 = pointMass(1)
                                    If pointMass(1) < minimY3 Then minimY3 = pointMass(1)
                                    Dim element As String = ""
                                    Try
                                        Dim cellZ As Object = DataGridView10.Item(17, k).Value
                                        ' Item 13 of the object in column 17 lists extra wire
                                        ' names. The text is split on ^, each piece is cut at its
                                        ' first *, and the leading parts are joined as ";name"
                                        ' into element, so "A*1^B*2" gives ";A;B". An empty text
                                        ' or "0" adds nothing, and any failure keeps what was
                                        ' built so far.
                                        If cellZ(13).TextString.ToString <> "" And cellZ(13).TextString.ToString <> "0" Then
                                            Dim MasE() As String = cellZ(13).TextString.ToString.Split(New Char() {CChar("^")})
                                            For ke As Integer = 0 To MasE.Length - 1
                                                Dim MasE2() As String = MasE(ke).Split(New Char() {CChar("*")})
                                                If element = "" Then
                                                    element = ";" + MasE2(0)
                                                Else
                                                    element = element + ";" + MasE2(0)
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' The zone type is set once per run, from the first
                                        ' included row whose column 8 matches column 1 of a
                                        ' Первоначальная_База.DataGridView1 row; that row's column
                                        ' 3 becomes the type. Later rows do not change it, and it
                                        ' decides which spacing columns are added below.
                                        If Охранная_зона.ComboBox1.Text = Nothing Then
                                            For k5 As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If DataGridView10.Item(8, k).Value = Первоначальная_База.DataGridView1.Item(1, k5).Value Then
                                                    Охранная_зона.ComboBox1.Text = Первоначальная_База.DataGridView1.Item(3, k5).Value
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try


                                    Охранная_зона.DataGridView3.Rows.Add()
                                    Охранная_зона.DataGridView3.Item(0, Охранная_зона.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, k).Value
                                    Охранная_зона.DataGridView3.Item(2, Охранная_зона.DataGridView3.RowCount - 1).Value = pointMass1(0)
                                    Охранная_зона.DataGridView3.Item(3, Охранная_зона.DataGridView3.RowCount - 1).Value = pointMass1(1)
                                    Охранная_зона.DataGridView3.Item(4, Охранная_зона.DataGridView3.RowCount - 1).Value = pointMassZ(17).value
                                    Охранная_зона.DataGridView3.Item(5, Охранная_зона.DataGridView3.RowCount - 1).Value = pointMassZ(1).value

                                    ' DataGridView2 groups supports that share column 8, the
                                    ' DISTANCE column and the wire list, and the first included
                                    ' support always opens the first group. Column 0 holds the
                                    ' 1-based group number, and DataGridView3 column 1 stores the
                                    ' 0-based index of the group row, here "0".
                                    If Охранная_зона.DataGridView2.RowCount = 0 Then
                                        Охранная_зона.DataGridView2.Rows.Add()
                                        Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                        Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, k).Value
                                        Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, k).Value
                                        Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString
                                        ' The wire list is column 9 plus element. It is kept as
                                        ' the Tag of the group's distance cell so later rows can
                                        ' be compared with it; when column 9 is empty, neither the
                                        ' Tag nor any wire is set for this group.
                                        Try
                                            If DataGridView10.Item(9, k).Value <> "" Then
                                                Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, k).Value.ToString + element
                                                Dim sotr As String = DataGridView10.Item(9, k).Value.ToString + element
                                                ' Wires are separated by ";", and a single leading
                                                ' space is removed from each, so "W1; W2" gives W1
                                                ' and W2.
                                                Dim ssotr() As String = sotr.Split(New Char() {CChar(";")})
                                                For r As Integer = 0 To ssotr.Length - 1
                                                    ' An empty piece, for example from two ';' in a row,
                                                    ' is skipped.
                                                    If ssotr(r) = "" Then Continue For
                                                    If ssotr(r).Substring(0, 1) = " " Then ssotr(r) = ssotr(r).Remove(0, 1)
                                                    ' Each new wire gets a checked row in DataGridView1
                                                    ' with its name and its 1-based number (the row
                                                    ' count after adding), and then its spacing columns
                                                    ' in DataGridView2, headed with that number.
                                                    If Охранная_зона.DataGridView1.RowCount = 0 Then
                                                        Охранная_зона.DataGridView1.Rows.Add()
                                                        Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                        Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = ssotr(r)
                                                        Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                        Try
                                                            ' Column rule: for "Совместная", wires whose name
                                                            ' contains TELREVAN-1, TELREVAN-2 or TELREVAN-4 get one "Sn, мм"
                                                            ' column, and all other wires get three columns (a),
                                                            ' (b), (c). For "ВЛ 0,4кВ", every wire gets one
                                                            ' column. Any other zone type gives three columns
                                                            ' per wire.
                                                            If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                'Если названия линий с TELREVAN
                                                                If ssotr(r).Contains("TELREVAN-1") Or ssotr(r).Contains("TELREVAN-2") Or ssotr(r).Contains("TELREVAN-4") Then

                                                                    '1 столбец
                                                                    Try

                                                                        Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                        With iTextBoxColumn
                                                                            ' Example: the second wire added to DataGridView1
                                                                            ' gets the header "S2, мм"; in the three-column
                                                                            ' cases it gets "S2(a), мм", "S2(b), мм" and "S2(c),
                                                                            ' мм". The number in the header is what later links
                                                                            ' a column to its wire when spacing values are
                                                                            ' filled in.
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                    Catch ex As Exception

                                                                    End Try

                                                                Else                  'добавляем абв
                                                                    'ДЕЛАЕМ АБВ
                                                                    Dim Pr1 As Integer = 1
                                                                    ' Three columns, one per suffix a, b and c, are
                                                                    ' added in that order with identical styling.
                                                                    Do While (Pr1 <= 3)
                                                                        Try
                                                                            Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                            With iTextBoxColumn
                                                                                If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                        Catch ex As Exception

                                                                        End Try

                                                                        Pr1 = Pr1 + 1

                                                                    Loop
                                                                End If

                                                            Else 'Проверяем ВЛ0,4

                                                                If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                    Try
                                                                        Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                        With iTextBoxColumn
                                                                            .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                            .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                            .Width = 80
                                                                            .DefaultCellStyle.BackColor = Color.Yellow
                                                                            .DefaultCellStyle.ForeColor = Color.Black
                                                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                            .ReadOnly = False
                                                                        End With
                                                                        Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)

                                                                    Catch ex As Exception

                                                                    End Try
                                                                Else

                                                                    ' An empty zone type, left when no base row matched,
                                                                    ' also lands in this three-column case.
                                                                    Dim Pr1 As Integer = 1
                                                                    Do While (Pr1 <= 3)
                                                                        Try
                                                                            Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                            With iTextBoxColumn
                                                                                If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                        Catch ex As Exception
                                                                        End Try

                                                                        Pr1 = Pr1 + 1
                                                                    Loop
                                                                End If

                                                            End If

                                                        Catch ex As Exception

                                                        End Try

                                                    Else
                                                        ' For later wires of the first group, a name already
                                                        ' listed in DataGridView1 is not added again, so
                                                        ' each wire has one row and one set of columns
                                                        ' however many groups share it.
                                                        Dim flDD As Integer = 0
                                                        If Охранная_зона.DataGridView1.Rows.Cast(Of DataGridViewRow).Any(Function(w) w.Cells(1).Value = ssotr(r)) Then flDD = 1
                                                        If flDD = 0 Then
                                                            Охранная_зона.DataGridView1.Rows.Add()
                                                            Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                            Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = ssotr(r)
                                                            Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                            ' Same column rule as for the first wire, based on
                                                            ' the zone type already chosen.
                                                            Try
                                                                If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                    'Если названия линий с TELREVAN
                                                                    If ssotr(r).Contains("TELREVAN-1") Or ssotr(r).Contains("TELREVAN-2") Or ssotr(r).Contains("TELREVAN-4") Then

                                                                        '1 столбец
                                                                        Try


                                                                            Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                            With iTextBoxColumn
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"

                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False

                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                        Catch ex As Exception

                                                                        End Try

                                                                    Else
                                                                        Dim Pr1 As Integer = 1
                                                                        'ДЕЛАЕМ АБВ
                                                                        Do While (Pr1 <= 3)
                                                                            Try

                                                                                Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                With iTextBoxColumn
                                                                                    If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"

                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False

                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                            Catch ex As Exception

                                                                            End Try

                                                                            Pr1 = Pr1 + 1
                                                                        Loop
                                                                    End If

                                                                Else 'Проверяем ВЛ0,4

                                                                    If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                        Try
                                                                            Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                            With iTextBoxColumn
                                                                                .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                .Width = 80
                                                                                .DefaultCellStyle.BackColor = Color.Yellow
                                                                                .DefaultCellStyle.ForeColor = Color.Black
                                                                                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                .ReadOnly = False
                                                                            End With
                                                                            Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                        Catch ex As Exception

                                                                        End Try
                                                                    Else

                                                                        Dim Pr1 As Integer = 1
                                                                        Do While (Pr1 <= 3)
                                                                            Try
                                                                                Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                With iTextBoxColumn
                                                                                    If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                    If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                    If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False

                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                            Catch ex As Exception
                                                                            End Try

                                                                            Pr1 = Pr1 + 1
                                                                        Loop
                                                                    End If

                                                                End If

                                                            Catch ex As Exception

                                                            End Try

                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Else
                                        ' For each later support, the first existing group with
                                        ' the same column 8 value, distance and wire list (Tag
                                        ' compared with column 9 plus element) is reused, and its
                                        ' 0-based index goes into DataGridView3 column 1.
                                        Dim detct As Integer = 0
                                        For k1 As Integer = 0 To Охранная_зона.DataGridView2.RowCount - 1 Step 1
                                            If Охранная_зона.DataGridView2.Item(1, k1).Value = DataGridView10.Item(8, k).Value And Охранная_зона.DataGridView2.Item(2, k1).Value = DataGridView10.Item(DISTANCE, k).Value And Охранная_зона.DataGridView2.Item(2, k1).Tag = (DataGridView10.Item(9, k).Value.ToString + element) Then
                                                Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = k1.ToString
                                                detct = 1
                                                Exit For
                                            End If
                                        Next
                                        ' No matching group: a new group row is added with the
                                        ' next 1-based number, and the support's DataGridView3 row
                                        ' points at its 0-based index.
                                        If detct = 0 Then
                                            Охранная_зона.DataGridView2.Rows.Add()
                                            Охранная_зона.DataGridView2.Item(0, Охранная_зона.DataGridView2.RowCount - 1).Value = Охранная_зона.DataGridView2.RowCount.ToString
                                            Охранная_зона.DataGridView2.Item(1, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(8, k).Value
                                            Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Value = DataGridView10.Item(DISTANCE, k).Value

                                            Охранная_зона.DataGridView3.Item(1, Охранная_зона.DataGridView3.RowCount - 1).Value = (Охранная_зона.DataGridView2.RowCount - 1).ToString

                                            Try
                                                If DataGridView10.Item(9, k).Value <> "" Then
                                                    Охранная_зона.DataGridView2.Item(2, Охранная_зона.DataGridView2.RowCount - 1).Tag = DataGridView10.Item(9, k).Value.ToString + element
                                                    Dim sotr As String = DataGridView10.Item(9, k).Value.ToString + element
                                                    Dim ssotr() As String = sotr.Split(New Char() {CChar(";")})
                                                    For r As Integer = 0 To ssotr.Length - 1
                                                        If ssotr(r) = "" Then Continue For
                                                        If ssotr(r).Substring(0, 1) = " " Then ssotr(r) = ssotr(r).Remove(0, 1)
                                                        If Охранная_зона.DataGridView1.RowCount <> 0 Then
                                                            Dim proverka1 As Integer = 0
                                                            ' Linear search by name through DataGridView1; a
                                                            ' name found in any row is not added again, so its
                                                            ' columns are not duplicated.
                                                            For r1 As Integer = 0 To Охранная_зона.DataGridView1.RowCount - 1
                                                                If Охранная_зона.DataGridView1.Item(1, r1).Value = ssotr(r) Then
                                                                    proverka1 = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If proverka1 = 0 Then
                                                                Охранная_зона.DataGridView1.Rows.Add()
                                                                Охранная_зона.DataGridView1.Item(0, Охранная_зона.DataGridView1.RowCount - 1).Value = True
                                                                Охранная_зона.DataGridView1.Item(1, Охранная_зона.DataGridView1.RowCount - 1).Value = ssotr(r)
                                                                Охранная_зона.DataGridView1.Item(2, Охранная_зона.DataGridView1.RowCount - 1).Value = Охранная_зона.DataGridView1.RowCount.ToString

                                                                Try
                                                                    ' Same column rule again, so the columns added for
                                                                    ' any group follow the one zone type chosen earlier
                                                                    ' in the run.
                                                                    If Охранная_зона.ComboBox1.Text = "Совместная" Then
                                                                        'Если названия линий с TELREVAN
                                                                        If ssotr(r).Contains("TELREVAN-1") Or ssotr(r).Contains("TELREVAN-2") Or ssotr(r).Contains("TELREVAN-4") Then

                                                                            Try

                                                                                Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                With iTextBoxColumn
                                                                                    .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"

                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False

                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                            Catch ex As Exception

                                                                            End Try

                                                                        Else
                                                                            Dim Pr1 As Integer = 1
                                                                            'ДЕЛАЕМ АБВ
                                                                            Do While (Pr1 <= 3)
                                                                                Try

                                                                                    Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                    With iTextBoxColumn
                                                                                        If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                        If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                        If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"

                                                                                        .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                        .Width = 80
                                                                                        .DefaultCellStyle.BackColor = Color.Yellow
                                                                                        .DefaultCellStyle.ForeColor = Color.Black
                                                                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                        .ReadOnly = False

                                                                                    End With
                                                                                    Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                                Catch ex As Exception

                                                                                End Try

                                                                                Pr1 = Pr1 + 1
                                                                            Loop
                                                                        End If

                                                                    Else 'Проверяем ВЛ0,4

                                                                        If Охранная_зона.ComboBox1.Text = "ВЛ 0,4кВ" Then
                                                                            Try
                                                                                Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                With iTextBoxColumn
                                                                                    .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + ", мм"
                                                                                    .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                    .Width = 80
                                                                                    .DefaultCellStyle.BackColor = Color.Yellow
                                                                                    .DefaultCellStyle.ForeColor = Color.Black
                                                                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                    .ReadOnly = False
                                                                                End With
                                                                                Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                            Catch ex As Exception

                                                                            End Try
                                                                        Else

                                                                            Dim Pr1 As Integer = 1
                                                                            Do While (Pr1 <= 3)
                                                                                Try
                                                                                    Dim iTextBoxColumn As New DataGridViewTextBoxColumn
                                                                                    With iTextBoxColumn
                                                                                        If Pr1 = 1 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(a), мм"
                                                                                        If Pr1 = 2 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(b), мм"
                                                                                        If Pr1 = 3 Then .HeaderText = "S" + Охранная_зона.DataGridView1.RowCount.ToString + "(c), мм"
                                                                                        .ToolTipText = "Расстояние от провода до оси опоры, мм"
                                                                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                                                                        .Width = 80
                                                                                        .DefaultCellStyle.BackColor = Color.Yellow
                                                                                        .DefaultCellStyle.ForeColor = Color.Black
                                                                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                                                        .ReadOnly = False

                                                                                    End With
                                                                                    Охранная_зона.DataGridView2.Columns.Add(iTextBoxColumn)
                                                                                Catch ex As Exception
                                                                                End Try

                                                                                Pr1 = Pr1 + 1
                                                                            Loop
                                                                        End If

                                                                    End If

                                                                Catch ex As Exception

                                                                End Try

                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If
                                    ' d3 marks that this line name produced at least one included
                                    ' support.
                                    d3 = 1
                                End If
                            End If
                        Next
                    End If

                    ' A name without included supports is reported as not found and leaves y and
                    ' the zoom window as they were.
                    If d3 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + sNamelinii(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        y = 1
                        ' The zoom window spans the bounding box. When all supports share one
                        ' point, a 60-unit square centred on it is used instead: a single support
                        ' at (100, 200) gives (70, 170) to (130, 230).
                        If maximX3 <> minimX3 Or maximY3 <> minimY3 Then
                            pointBig(0) = minimX3
                            pointBig(1) = minimY3
                            pointSmall(0) = maximX3
                            pointSmall(1) = maximY3
                        Else
                            pointBig(0) = minimX3 - 30
                            pointBig(1) = minimY3 - 30

                            pointSmall(0) = pointBig(0) + 60
                            pointSmall(1) = pointBig(1) + 60

                        End If
                    End If
6:
                    ' In selection mode or with several names, DataGridView10 is emptied and OKOF
                    ' reset so the next name is read again. With a single name outside selection
                    ' mode, the rows and OKOF = 1 are kept, and the next run reuses them.
                    If RadioButton4.Checked = True Or sNamelinii.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ' Completes the progress bar for this name, also when rows were skipped or the
                    ' name was abandoned after the duplicate prompt.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If

            ' After all names, the spacing values are filled and the dialog shown only if at least
            ' one name gave supports.
            If y = 1 Then
                ' Setting the zone type to Nothing and back to the same text makes two real text
                ' changes, so the combo box raises its TextChanged handling again with the final
                ' value.
                Dim minim33 As String = Охранная_зона.ComboBox1.Text
                Охранная_зона.ComboBox1.Text = Nothing
                Охранная_зона.ComboBox1.Text = minim33

                Try
                    For l As Integer = 0 To Охранная_зона.DataGridView2.RowCount - 1 Step 1
                        For g As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1 Step 1
                            ' For each group row, the first Первоначальная_База.DataGridView3 row
                            ' whose column 1 equals the group distance and whose column 11 equals
                            ' the group's column 1 value supplies the spacings. Groups with no
                            ' matching row keep empty spacing cells.
                            If Первоначальная_База.DataGridView3.Item(1, g).Value = Охранная_зона.DataGridView2.Item(2, l).Value And Первоначальная_База.DataGridView3.Item(11, g).Value = Охранная_зона.DataGridView2.Item(1, l).Value Then
                                ' sm1 holds up to 51 name/value pairs, with the name in row 0 and
                                ' the spacing in row 1; db counts how many are filled.
                                Dim sm1(1, 50) As String
                                Dim db As Integer = 0

                                ' Column 17 must split on ^ into exactly two parts, each a run of
                                ' name*x*value triples. Values from the first part are taken as
                                ' they are, and those from the second get a leading minus. For
                                ' "A*x*120*B*x*80^C*x*150" this gives A→120, B→80 and C→-150.
                                If Первоначальная_База.DataGridView3.Item(17, g).Value.ToString <> "" Then
                                    Dim SS12() As String = Первоначальная_База.DataGridView3.Item(17, g).Value.ToString.Split(New Char() {CChar("^")})
                                    If SS12.Length = 2 Then
                                        Try
                                            Dim SE() As String = SS12(0).Split(New Char() {CChar("*")})
                                            ' R3 runs over whole triples. SE.Length / 3 is a
                                            ' floating division, so 7 pieces give 7/3 − 1 ≈ 1.33
                                            ' and R3 takes 0 and 1; a trailing incomplete triple
                                            ' is ignored.
                                            For R3 As Double = 0 To (SE.Length / 3) - 1 Step 1
                                                sm1(0, db) = SE(R3 * 3)
                                                sm1(1, db) = SE(R3 * 3 + 2)
                                                db = db + 1
                                            Next
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            Dim SE() As String = SS12(1).Split(New Char() {CChar("*")})
                                            For R3 As Double = 0 To (SE.Length / 3) - 1 Step 1
                                                sm1(0, db) = SE(R3 * 3)
                                                sm1(1, db) = "-" + SE(R3 * 3 + 2)
                                                db = db + 1
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If

                                End If
                                ' For each spacing column, the owning wire is the first
                                ' DataGridView1 row whose number the header carries after its "S"
                                ' and whose name appears in this row's Tag.
                                For g2 As Integer = 3 To Охранная_зона.DataGridView2.ColumnCount - 1 Step 1
                                    Dim n2 As String = ""
                                    For g1 As Integer = 0 To Охранная_зона.DataGridView1.RowCount - 1 Step 1
                                        ' The Like pattern needs a comma or an opening bracket
                                        ' right after the number, so the column "S12, мм" is not
                                        ' taken for wire 1 but "S1(b), мм" is. The wire must also
                                        ' be named in this group's Tag, so columns of wires that
                                        ' are not on this group stay unmatched.
                                        If Охранная_зона.DataGridView2.Columns(g2).HeaderText Like "S" + Охранная_зона.DataGridView1.Item(2, g1).Value + "[,(]*" And Convert.ToString(Охранная_зона.DataGridView2.Item(2, l).Tag).Contains(Охранная_зона.DataGridView1.Item(1, g1).Value) Then
                                            n2 = Охранная_зона.DataGridView1.Item(1, g1).Value
                                            Exit For
                                        End If
                                    Next
                                    ' Each spacing entry is used once: the first unused entry
                                    ' whose name is contained in the wire name fills the cell and
                                    ' is marked ХВАТИТ. The a, b and c columns of one wire
                                    ' therefore take three successive matching entries. Columns
                                    ' with no owning wire for this group show -//- and are made
                                    ' read-only.
                                    If n2 <> "" Then
                                        For h As Integer = 0 To db - 1 Step 1
                                            If sm1(0, h) <> "ХВАТИТ" Then
                                                If n2.Contains(sm1(0, h)) Then
                                                    Охранная_зона.DataGridView2.Item(g2, l).Value = sm1(1, h)
                                                    sm1(0, h) = "ХВАТИТ"
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Else
                                        Охранная_зона.DataGridView2.Item(g2, l).Value = "-//-"
                                        Охранная_зона.DataGridView2.Item(g2, l).ReadOnly = True
                                    End If

                                Next
                                ' Stops at the first matching base row, so later rows with the
                                ' same distance and type are not used for this group.
                                Exit For
                            End If
                        Next
                    Next
                Catch ex As Exception

                End Try

                Охранная_зона.DataGridView1.CurrentCell = Nothing
                Охранная_зона.DataGridView1.ClearSelection()
                Охранная_зона.DataGridView2.CurrentCell = Nothing
                Охранная_зона.DataGridView2.ClearSelection()
                Охранная_зона.DataGridView3.CurrentCell = Nothing
                Охранная_зона.DataGridView3.ClearSelection()
                Охранная_зона.ShowDialog()
                ' After the modal Охранная_зона dialog closes, the CAD window is brought to the
                ' front again, using the same process-name lookup as before picking.
                Try
                    Dim thisProcess1 As New Process
                    If progIDstr = "AutoCAD.Application" Then
                        thisProcess1 = Process.GetProcessesByName("acad")(0)
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            thisProcess1 = Process.GetProcessesByName("ncad")(0)
                        Catch ex As Exception
                            thisProcess1 = Process.GetProcessesByName("nano")(0)
                        End Try

                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        thisProcess1 = Process.GetProcessesByName("bricscad")(0)
                    End If
                    SetForegroundWindow(thisProcess1.MainWindowHandle)
                Catch ex As Exception

                End Try
                Try
                    ' Zooms the drawing to the window built from the supports' bounding box; a
                    ' failure here is ignored.
                    Activdoc.Application.ZoomWindow(pointBig, pointSmall)
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try

11:

        ' Closing block, reached by the guard exits and by the normal path: the toolbar buttons
        ' hidden during processing are shown again.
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

        ' The progress bar is hidden and emptied, ready to be sized again on the next run.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0
    End Sub

End Class
