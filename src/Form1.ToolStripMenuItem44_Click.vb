' Builds a coordinate sheet for overhead-line poles from a running AutoCAD, NanoCAD or BricsCAD
' session, and adds each pole's picket label to the sheet. The handler first checks that the CAD
' application is running and idle and that the form's inputs are valid. For each line name in
' Namelinii, it loads that line's poles into DataGridView10 and collects rows into the stroka
' buffer. For each pole, it reads the label from a picket block drawn at the pole. It then fills
' the first table of a read-only DWG template with those rows and saves the result under a new
' name. All exits go through met99, which aborts the helper thread and restores the toolbar.
Imports Newtonsoft.Json
Imports System.Threading
Imports System.Management
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to met99, so the toolbar and progress bar are restored on every path.
    ''' Results depend on the shared state progIDstr, AcadApp, Activdoc, linii, OKOF, Namelinii and
    ''' put.
    ''' </summary>
    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem44.Click
        ' When MOZHNO99 is 1, no work is done and the handler goes straight to cleanup.
        If Первоначальная.MOZHNO99 = 1 Then GoTo met99
        ' Each CAD branch attaches to an already running instance through its COM ProgID and
        ' stores the application and its active document for the steps below. A failed attach
        ' stops the command; a failed busy check is ignored.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument ' определение активного документа в Autocad
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                GoTo met99
            End Try
            Try
                ' IsQuiescent is False while the application is running a command. Driving it over
                ' COM at that point would interfere, so the command stops.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo met99
                End If
            Catch ee As Exception

            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument ' определение активного документа в Autocad
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", 16 + 4096, "Ошибка")
                GoTo met99
            End Try
            Try
                ' NanoCAD exposes the same idle flag through GetState rather than GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo met99
                End If
            Catch ee As Exception

            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument ' определение активного документа в Autocad
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", 16 + 4096, "Ошибка")
                GoTo met99
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo met99
                End If
            Catch ee As Exception

            End Try
        End If
        Try
            ' While the line list window is open, the selection in it has not been confirmed yet,
            ' so the command refuses to run.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", 16 + 4096, "Ошибка")
                GoTo met99
            End If
        Catch
        End Try
        Try
            ' In single-line mode (linii = 0), a line name is required. Multi-line mode cannot use
            ' the pole-range option, because one range of pole numbers cannot be applied across
            ' several lines.
            If (ComboBox6.Text = "" And linii = 0) Then
                MsgBox("НЕ выбрано имя линии!!!", 16 + 4096, "Ошибка")
                GoTo met99
            End If

            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", 16 + 4096, "Ошибка")
                GoTo met99

            End If

        Catch
        End Try
        Try
            ' A red status label means the drawing that was loaded is no longer the active one.
            ' Continuing would read data from a different drawing.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", 16 + 4096, "Ошибка")
                GoTo met99
            End If
        Catch
        End Try

        ' The pole-range option needs at least one of the two bounds. A missing bound becomes
        ' open-ended further below.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", 16 + 4096, "Ошибка")
            GoTo met99
        End If

        Dim Otvet As String = "Вы уверены, что хотите получить Ведомость координат в AutoCAD с пикетом???"
        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim title As String = "Сообщение"
        Dim response2 As MsgBoxResult = MsgBox(Otvet, buttons + 32 + TopMostMsg, title)
        ' A YesNoCancel box returns only Yes, No or Cancel, so any answer other than Yes leaves.
        If response2 = vbNo Or response2 = vbCancel Or response2 = vbAbort Or response2 = vbIgnore Then
            GoTo met99

        End If


        ' uchastok switches on range filtering, and n and o are the lower and upper bounds. The
        ' bounds are Integer, so each Double result below is rounded on assignment.
        Dim uchastok, n, o, k5 As Integer
        uchastok = 0 ' если 1 то нужно задание участка по пикетам
        n = 0
        o = 0
        Try

            If RadioButton2.Checked = True And linii = 0 Then

                uchastok = 1
                Dim a5, k6, k7 As String
                Dim as2(), as3() As String

                a5 = ""

                ' An empty start field gives a lower bound of 0, so every pole passes that side of
                ' the test.
                If TextBox7.Text = "" Then

                    n = 0
                    GoTo met4
                End If

                k6 = ""
                a5 = TextBox7.Text


                ' Every run of digits in the text becomes one part of the number. One part scales
                ' by 100000, two parts add the second unchanged, and three parts scale the second
                ' by 1000. For example, "12" gives 1200000, "12/3" gives 1200003, and "12.3.4"
                ' gives 1203004. With four or more parts none of these cases match, so the bound
                ' keeps its previous value.
                as2 = (From M As Match In Regex.Matches(a5, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                If as2.Length = 1 Then n = CDbl(as2(0)) * 100000
                If as2.Length = 2 Then n = CDbl(as2(0)) * 100000 + CDbl(as2(1))
                If as2.Length = 3 Then n = CDbl(as2(0)) * 100000 + CDbl(as2(1)) * 1000 + CDbl(as2(2))


met4:

                ' An empty end field gives a large upper bound, so every pole passes that side of
                ' the test.
                If TextBox8.Text = "" Then

                    o = 100000000
                    GoTo met5
                End If

                k6 = ""
                a5 = TextBox8.Text


                as3 = (From M As Match In Regex.Matches(a5, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                If as3.Length = 1 Then o = CDbl(as3(0)) * 100000
                If as3.Length = 2 Then o = CDbl(as3(0)) * 100000 + CDbl(as3(1))
                If as3.Length = 3 Then o = CDbl(as3(0)) * 100000 + CDbl(as3(1)) * 1000 + CDbl(as3(2))


            End If


' A conversion error in either field, such as an Integer overflow for a first part above 21474, is
' swallowed here. The bounds then stay as they were set before the failure.
met5:
        Catch ee As Exception

        End Try
        Dim k9 As Integer = 0

        Dim k10 As String = ""
        Dim masiv1(2), masiv2(2) As Double
        Dim minx, miny, maxx, maxy As Double
        ' The extremes start outside any realistic drawing extents.
        minx = 1000000000
        maxx = -100000000
        miny = 1000000000
        maxy = -100000000


        Dim zonWind As Object = Nothing
        ' In on-screen selection mode, the user picks the pole blocks by hand. NanoCAD's current
        ' selection is cleared first so it does not carry into the pick.
        If RadioButton4.Checked = True Then

            If progIDstr = "NanoCAD.Application" Then
                Try
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ee As Exception

                End Try
            End If
            Dim prc As Process
            Try
                prc = New Process()

                ' GetProcessesByName(...)(0) throws when no process with that name exists. The
                ' Catch then skips bringing the window forward, but the selection still runs.
                If progIDstr = "AutoCAD.Application" Then prc = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        prc = Process.GetProcessesByName("ncad")(0)
                    Catch
                        prc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then prc = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(prc.MainWindowHandle)
            Catch ee As Exception

            End Try
            Try
                MsgBox("Выберите опоры в файле!", 64 + 4096, "Сообщение")
            Catch d As Exception

            End Try

            zonWind = Nothing
            Try

                Dim kk3 As Object = Activdoc.SelectionSets

                ' SelectionSets.Add fails when a set with the same name already exists, so any
                ' Brirolio72 set left over from an earlier run is deleted first.
                For Each zon In kk3

                    If zon.Name = "Brirolio72" Then
                        zon.Delete()
                        Exit For
                    End If

                Next

                ' DXF group code 0 filters by entity type, so only block references ("insert") can
                ' be picked.
                Dim filtertype(0) As Short, filterdata(0) As Object
                filtertype(0) = 0
                filterdata(0) = "insert"
                zonWind = Activdoc.SelectionSets.Add("Brirolio72") ' создаем выборку вхождений блоков
                zonWind.SelectOnScreen(filtertype, filterdata)

                ' An empty pick, or any COM error during the pick, ends the command.
                If zonWind.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", 64 + 4096, "Сообщение")
                    GoTo met99

                End If

            Catch ee As Exception
                GoTo met99
            End Try

        End If


        ' stroka is the output buffer. Its rows are filled from 0 up to k11 - 1, and column 0 is
        ' never used. Columns hold the number or row label, Y, X, the value from grid column 13,
        ' and the picket text. A line header row has only columns 1 and 2 filled.
        Dim stroka(10000, 8) As Object
        Dim k11 As Integer = 0

        Try

            If Namelinii <> "" Then
                Dim namesim2 As String()
                ' Line names are separated by "^". Each name is processed on its own and gets its
                ' own header row in the output.
                namesim2 = Namelinii.Split("^")
                For zz = 0 To namesim2.Length - 1
                    Dim kollnahojd As Integer = 0
                    Dim stroka1 As String = ""
                    Dim prov2 As Integer = 0

                    Try
                        ' OKOF = 0 means the grid is not loaded yet. The line's poles are then
                        ' loaded, either from the user's on-screen selection or from the whole
                        ' drawing. When OKOF is already 1, the loaded grid is reused, and the
                        ' progress bar is shown while the toolbar buttons are hidden.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(namesim2(zz), zonWind)
                                Catch rr As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(namesim2(zz))
                                Catch rr As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else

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
                    Catch d As Exception

                    End Try
                    Try
                        ' Every pair of rows is compared on the pole number in column 3. Each
                        ' duplicated number is added to stroka1 once, wrapped in spaces, so that
                        ' the Contains test matches whole numbers only. With poles 1, 2, 2, 3,
                        ' stroka1 becomes " 2 ".
                        For ghj = 0 To DataGridView10.RowCount - 2
                            If Not stroka1.Contains(" " + DataGridView10.Item(3, ghj).Value + " ") Then
                                For kji = ghj + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, ghj).Value = DataGridView10.Item(3, kji).Value Then
                                        stroka1 = stroka1 + " " + DataGridView10.Item(3, ghj).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If stroka1 <> "" Then
                            stroka1 = "На трассе: " + namesim2(zz) + "-одинаковые опоры №:" + stroka1 ' при проверке нужно написать НА ТРАССЕ: и после двоеточия номера одинаковых опор
                            Otvet = stroka1 + Chr(13) + "Продолжить???"
                            title = "Сообщение"
                            response2 = MsgBox(Otvet, buttons + 32 + TopMostMsg, title)
                            ' Declining skips row collection for this line, but still runs the
                            ' grid reset at n12.
                            If response2 = vbNo Or response2 = vbCancel Or response2 = vbAbort Or response2 = vbIgnore Then
                                GoTo n12
                            End If
                        End If
                    Catch fg2 As Exception
                    End Try

                    If DataGridView10.RowCount <> 0 Then
                        For i = 0 To DataGridView10.RowCount - 1 'цикл по опорам на участке

                            ToolStripProgressBar1.PerformStep()

                            Dim hjk As Integer = 0 ' это если 1 то опора входит в заданный участок
                            ' With a range active, a pole counts only if its column 38 value lies
                            ' between n and o inclusive, and rows marked "-//-" in column 3 are
                            ' always left out. The test is meaningful only if column 38 holds
                            ' numbers on the same scale as the parsed bounds.
                            If uchastok = 1 Then
                                If DataGridView10.Item(3, i).Value <> "-//-" Then
                                    If n <= DataGridView10.Item(38, i).Value And o >= DataGridView10.Item(38, i).Value Then
                                        hjk = 1
                                    End If
                                End If
                            Else
                                hjk = 1
                            End If

                            ' Branch poles of both branch types are never written to the sheet.
                            If DataGridView10.Item(6, i).Value <> ("3. Ответвление") And DataGridView10.Item(6, i).Value <> ("6. Ответвление (без выноски провода)") Then 'если не ответвление
                                If hjk = 1 Then

                                    Dim hj As Object = Nothing

                                    hj = DataGridView10.Item(1, i).Value
                                    ' Before the first pole of each line that passes the filters,
                                    ' a header row with the line's ordinal ("1.", "2." and so on)
                                    ' and its name is written. Lines with no qualifying poles
                                    ' therefore get no header.
                                    If kollnahojd = 0 Then
                                        stroka(k11, 1) = CStr(zz + 1) + "."
                                        stroka(k11, 2) = namesim2(zz)
                                        stroka(k11, 3) = ""
                                        stroka(k11, 4) = ""
                                        stroka(k11, 5) = ""
                                        stroka(k11, 6) = ""
                                        stroka(k11, 7) = ""
                                        stroka(k11, 8) = ""
                                        k11 = k11 + 1
                                    End If
                                    Dim hj2 As Object = Nothing
                                    ' Column 11 holds the pole's insertion point. Element 1 (Y)
                                    ' goes to sheet column 2 and element 0 (X) to sheet column 3,
                                    ' each with four decimals; for example, X 1234.5 becomes
                                    ' "1234.5000".
                                    hj2 = DataGridView10.Item(11, i).Value


                                    stroka(k11, 1) = DataGridView10.Item(3, i).Value
                                    stroka(k11, 2) = Format(hj2(1), "0.0000")
                                    stroka(k11, 3) = Format(hj2(0), "0.0000")
                                    stroka(k11, 4) = DataGridView10.Item(13, i).Value

                                    Try

                                        Dim a1(2), masiv10(2), masiv3(2), masiv4(2) As Double
                                        ' a1 and masiv10 are the corners of a 4 by 4 box centred
                                        ' on the pole. The view is zoomed to that box before
                                        ' selecting, because a crossing selection only finds
                                        ' objects on screen.
                                        a1(0) = hj2(0) - 2
                                        a1(1) = hj2(1) - 2
                                        a1(2) = 0

                                        masiv10(0) = (hj2(0) + 2)
                                        masiv10(1) = (hj2(1) + 2)
                                        masiv10(2) = 0

                                        masiv3(0) = a1(0) - 100
                                        masiv3(1) = a1(1) - 100
                                        masiv3(2) = 0

                                        masiv4(0) = masiv10(0) + 100
                                        masiv4(1) = masiv10(1) + 100
                                        masiv4(2) = 0

                                        Activdoc.Application.ZoomWindow(a1, masiv10)

                                        Dim zonWind2 As Object

                                        ' Same reason as above: Add fails if a set named
                                        ' Brirolio179 is still there from the previous pole.
                                        Dim kk3 As Object = Activdoc.SelectionSets

                                        For Each zon In kk3

                                            If zon.Name = "Brirolio179" Then
                                                zon.Delete()
                                                Exit For
                                            End If

                                        Next


                                        ' Group code 0 limits the selection to block references,
                                        ' and group code 8 limits it to the ВЛ_Пикетаж layer, so
                                        ' only picket blocks are candidates.
                                        Dim filtertype2(1) As Short, filterdata2(1) As Object
                                        ReDim filtertype2(1), filterdata2(1)
                                        filtertype2(0) = 0
                                        filterdata2(0) = "insert"
                                        filtertype2(1) = 8
                                        filterdata2(1) = "ВЛ_Пикетаж"

                                        zonWind2 = Activdoc.SelectionSets.Add("Brirolio179") ' создаем выборку вхождений блоков

                                        If progIDstr = "NanoCAD.Application" Then
                                            ' For NanoCAD, mode 5 selects every matching block in
                                            ' the drawing. The loop then keeps the first block
                                            ' whose insertion point lies within 1 unit of the pole
                                            ' in both X and Y.
                                            zonWind2.Select(5, a1, masiv10, filtertype2, filterdata2)

                                            For Each hhjj In zonWind2
                                                If hhjj.ObjectName = "AcDbBlockReference" Then
                                                    Dim vstavki(2) As Double
                                                    vstavki = hhjj.Insertionpoint
                                                    If Math.Abs(hj2(0) - vstavki(0)) < 1 And Math.Abs(hj2(1) - vstavki(1)) < 1 Then

                                                        Dim masiv40 As Object
                                                        masiv40 = hhjj.GetAttributes
                                                        stroka(k11, 5) = masiv40(0).TextString
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                        Else
                                            ' For the other applications, mode 1 is a crossing
                                            ' selection over the zoomed box, and the first block
                                            ' found is used. The picket text is always read from
                                            ' the block's first attribute.
                                            zonWind2.Select(1, a1, masiv10, filtertype2, filterdata2)


                                            For Each hhjj In zonWind2
                                                If hhjj.ObjectName = "AcDbBlockReference" Then
                                                    Dim masiv40 As Object
                                                    masiv40 = hhjj.GetAttributes
                                                    stroka(k11, 5) = masiv40(0).TextString
                                                    Exit For
                                                End If
                                            Next

                                        End If

                                    Catch dd As Exception

                                    End Try

                                    ' k11 advances even when no picket was found, leaving column 5
                                    ' empty for that pole. A failed lookup never drops the pole
                                    ' from the sheet.
                                    k11 = k11 + 1
                                    kollnahojd = 1

                                End If
                            End If
                        Next


                    End If


                    ' k9 records whether at least one line produced rows. Saving needs it together
                    ' with k11 > 0.
                    If kollnahojd = 0 Then 'не нашли линию
                        MsgBox("НЕ обнаружена линия: " & namesim2(zz), 64 + 4096, "Сообщение")

                    Else ' мы нашли линию и значит можно формировать Ведомость координат
                        k9 = 1
                    End If

n12:
                    ' When several lines are processed or the poles were picked on screen, the
                    ' grid is cleared and OKOF reset, so the next line is loaded fresh. A single
                    ' line loaded from the whole drawing stays in the grid for later runs.
                    If RadioButton4.Checked = True Or namesim2.Length > 1 Then

                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next
            End If

            Dim Activdoc3 As Object = Nothing
            Dim AcadApp3 As Object = Nothing

            Try

                ' Existing files are never overwritten. Choosing an existing name ends the command
                ' without saving.
                If k11 > 0 And k9 = 1 Then
                    SaveFileDialog1.FileName = "Ведомость координат"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        If System.IO.File.Exists(SaveFileDialog1.FileName) Then


                            MsgBox("Файл с таким именем уже существует!!!", 16 + 4096, "Ошибка")
                            GoTo met99
                        End If

                        Try
                            ' thread1 runs StartForm while the CAD work proceeds. It is aborted
                            ' after saving and again in met99.
                            thread1 = New Thread(AddressOf Me.StartForm)
                            thread1.Start()
                        Catch ddd As Exception

                        End Try


                        ' Attaching to a running instance is tried first, then a second ProgID. As
                        ' a last resort a new instance is created and given five seconds to start
                        ' up.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                AcadApp3 = Marshal.GetActiveObject(progIDstr)
                            Catch k As Exception
                                Try
                                    AcadApp3 = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim objClass As System.Type =
                System.Type.GetTypeFromProgID("AutoCAD.Application")
                                        AcadApp3 = Activator.CreateInstance(objClass, True)

                                        Activdoc3 = AcadApp3.ActiveDocument

                                        Thread.Sleep(5000)
                                    Catch eee As Exception
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", 16 + 4096, "Ошибка")

                                        GoTo met99

                                    End Try

                                End Try
                            End Try


                        End If

                        If progIDstr = "NanoCAD.Application" Then
                            Try

                                AcadApp3 = Marshal.GetActiveObject(progIDstr)
                            Catch k As Exception
                                Try
                                    Dim objClass As System.Type =
                System.Type.GetTypeFromProgID("NanoCAD.Application")
                                    AcadApp3 = Activator.CreateInstance(objClass, True)

                                Catch eee As Exception
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", 16 + 4096, "Ошибка")

                                    GoTo met99

                                End Try
                            End Try
                        End If

                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                AcadApp3 = Marshal.GetActiveObject(progIDstr)
                            Catch k As Exception
                                Try
                                    Dim objClass As System.Type =
                System.Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                    AcadApp3 = Activator.CreateInstance(objClass, True)

                                    Activdoc3 = AcadApp3.ActiveDocument

                                    Thread.Sleep(5000)
                                    AcadApp3.Visible = True
                                Catch eee As Exception
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", 16 + 4096, "Ошибка")

                                    GoTo met99

                                End Try
                            End Try
                        End If
                        Try
                            ' The template is looked up first in the folder held by put, then in
                            ' the Файлы folder next to the executable. It is opened read-only, and
                            ' the result is written with SaveAs, so the template file itself is
                            ' never modified.
                            If System.IO.File.Exists(put + "Ведомость координат №2.dwg") Then
                                Activdoc3 = AcadApp3.Documents.Open(put + "Ведомость координат №2.dwg", True)
                                AcadApp3.Visible = True
                            Else

                                If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость координат №2.dwg") Then
                                    Activdoc3 = AcadApp3.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат №2.dwg", True)
                                    AcadApp3.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", 16 + 4096, "Ошибка")
                                    GoTo met99

                                End If
                            End If
                        Catch ea As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", 16 + 4096, "Ошибка")
                            GoTo met99
                        End Try
                        Dim p3, p4 As Integer
                        p3 = 0
                        p4 = 0

                        Try ' сюда вставляется табчица
                            Dim modelspace As Object = Nothing ' здесь объявляется переменая для Autocad
                            Dim modelspace1 As Object = Nothing

                            modelspace = Activdoc3.ModelSpace

                            ' Only the first AcDbTable found in model space is filled.
                            ' Regeneration is suppressed while rows are added and text is set, and
                            ' the table is recomputed once at the end.
                            For k2 = 0 To modelspace.Count - 1 ' цикл по всем объектам в Гибридном пространстве
                                If modelspace.Item(k2).ObjectName = "AcDbTable" Then

                                    modelspace1 = modelspace.Item(k2)
                                    Try
                                        modelspace1.RegenerateTableSuppressed = True
                                    Catch ee As Exception

                                    End Try
                                    ' Sheet row k13 + 1 must exist, because row 0 holds the title.
                                    ' Missing rows are inserted one at a time, with height 8, just
                                    ' above the last row. For example, with 5 table rows and k11 =
                                    ' 7, two rows are inserted.
                                    For k13 = 0 To k11 - 1
                                        If k13 + 1 >= modelspace1.Rows Then
                                            modelspace1.InsertRows(modelspace1.Rows - 1, 8, 1) ' добавляем строку в шаблон и начинаем с третьей строки(плюс название таблицы)
                                        End If
                                    Next

                                    ' Sheet column 1 takes the picket text (stroka column 5).
                                    ' Columns 2 to 4 take the Y coordinate, the X coordinate and
                                    ' the grid column 13 value. Empty cells are skipped.
                                    For k13 = 0 To k11 - 1

                                        If stroka(k13, 1) <> Nothing Then
                                            modelspace1.SetText(k13 + 1, 0, stroka(k13, 1))
                                        End If
                                        If stroka(k13, 5) <> Nothing Then
                                            modelspace1.SetText(k13 + 1, 1, stroka(k13, 5))
                                        End If
                                        If stroka(k13, 2) <> Nothing Then
                                            modelspace1.SetText(k13 + 1, 2, stroka(k13, 2))
                                        End If
                                        If stroka(k13, 3) <> Nothing Then
                                            modelspace1.SetText(k13 + 1, 3, stroka(k13, 3))
                                        End If
                                        Try

                                            ' A value of "0" from grid column 13 is left blank on
                                            ' the sheet.
                                            If stroka(k13, 4) <> "0" Then
                                                If stroka(k13, 4) <> Nothing Then
                                                    modelspace1.SetText(k13 + 1, 4, stroka(k13, 4))
                                                End If
                                            End If
                                        Catch
                                        End Try

                                    Next


                                    Exit For
                                End If
                            Next
                            Try
                                modelspace1.RegenerateTableSuppressed = False
                                modelspace1.RecomputeTableBlock(True)
                            Catch ssd As Exception

                            End Try
                        Catch ff As Exception

                        End Try
                        ' SaveAs runs even if filling the table failed. Errors raised during
                        ' saving are reported with their message.
                        Activdoc3.SaveAs(SaveFileDialog1.FileName)
                        Try
                            thread1.Abort()
                        Catch dd As Exception

                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость координат СФОРМИРОВАНА и открыта!!!", 64 + 4096, "Сообщение")
                    End If
                End If
            Catch ff As Exception
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ff.Message, 16 + 4096, "Ошибка")
            End Try
        Catch dd As Exception

        End Try


' Every path ends here. Aborting throws when thread1 was never started, and the Catch absorbs
' that. The toolbar hidden during processing is shown again, and the progress bar is hidden and
' reset.
met99:
        Try
            thread1.Abort()
        Catch dd As Exception

        End Try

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
