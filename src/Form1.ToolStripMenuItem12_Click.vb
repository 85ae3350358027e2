' Handles a menu command that draws a closed outline around each support of one or more power-line
' routes in the running CAD drawing, sized from a dialog distance multiplied by the drawing scale.
' Control passes a chain of guard checks: CAD attached and idle, a line chosen, active file
' unchanged, support numbers entered, and user confirmation. It then reads scale and coefficient
' properties from the drawing and, optionally, lets the user pick supports on screen. For each
' route name it fills DataGridView10 through MASSIVPAM or MASSIVVIBPAM and draws one outline per
' qualifying row. Form-level state such as OKOF, linii, MASHTAB, Activdoc and progIDstr is shared
' with other handlers, and early exits jump to label 112, which restores the toolbar and hides the
' progress bar.
Option Strict Off
Imports System.Data.SqlServerCe
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.SQLite
Imports System.Net.Mail

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Talks to the CAD program through late-bound COM calls (Option Strict Off), so members like
    ''' GetAcadState or SelectOnScreen are resolved only at run time and a missing member raises an
    ''' exception rather than a compile error.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        ' A value of 1 in Первоначальная.MOZHNO99 blocks the command entirely; the jump still
        ' passes through label 112 so the toolbar ends up visible.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo 112
        End If
        ' Each of the three program IDs gets the same attach sequence: GetActiveObject throws when
        ' no instance is registered as running, which is reported and ends the command; the
        ' application and its active document are kept in form fields used by the rest of the
        ' method.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End Try
            Try
                ' A busy (non-quiescent) CAD session stops the command; if the state query itself
                ' throws, the error is swallowed and the command continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 112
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
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End Try
            Try
                ' NanoCAD is queried through GetState instead of GetAcadState; the rest of the
                ' check matches the other programs.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 112
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 112
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' While the Линии form is visible the user is told to finish choosing from it first;
            ' any exception raised by this check is ignored.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End If
        Catch ex As Exception
        End Try
        Try
            ' linii = 0 is the single-line mode and needs a name in ComboBox6; linii = 1 is the
            ' several-lines mode, which is refused together with the span-between-supports option
            ' RadioButton2.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label is treated as a change of the active CAD file since the data was
            ' loaded, and drawing is refused until the user activates ActName or refreshes.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End If
        Catch ex As Exception
        End Try
        ' In span mode at least one of the two support numbers is required; with only one filled,
        ' the missing bound is opened up later to 0 or 100000000.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + vbSystemModal, "Ошибка")
        Else
            Dim Message As String = "Вы уверены, что хотите построить полосу отвода???"  ' Define message.
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel   ' Define buttons.
            Dim Title As String = "Сообщение"    ' Define title.
            Dim Response As MsgBoxResult = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)  ' Display message.

            ' Any answer other than Yes ends the command.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then    ' User chose No.
                GoTo 112    ' Perform some action.
            End If
            ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are loaded from the drawing's
            ' custom properties and goes back to 0 right after.
            MASHMOZHNO = 1
            Try
                Dim mashtab As String = ""
                ' GetCustomByKey fills mashtab through its ByRef argument and throws when the key
                ' is absent; the Catch then stores the current ComboBox14 text as a new property,
                ' leaving MASHTAB at its previous value.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", mashtab)
                ComboBox14.Text = mashtab
                ' Selected index maps to a scale factor: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. If the
                ' stored text matches no list item, SelectedIndex is -1 and MASHTAB keeps its
                ' earlier value.
                If ComboBox14.SelectedIndex = 0 Then
                    MASHTAB = 10
                End If
                If ComboBox14.SelectedIndex = 1 Then
                    MASHTAB = 5
                End If
                If ComboBox14.SelectedIndex = 2 Then
                    MASHTAB = 2
                End If
                If ComboBox14.SelectedIndex = 3 Then
                    MASHTAB = 1
                End If
                If ComboBox14.SelectedIndex = 4 Then
                    MASHTAB = 0.5
                End If
                If ComboBox14.SelectedIndex = 5 Then
                    MASHTAB = 0.2
                End If
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            End Try
            Try
                Dim zzz As String = ""
                ' The coefficient is stored in the drawing with a dot and shown in TextBox16 with
                ' a comma; the Catch writes it back with a dot when the key does not exist yet.
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", zzz)
                TextBox16.Text = zzz.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            End Try

            MASHMOZHNO = 0
            ' vibor = 1 turns on the support-number range filter; nomer1 and nomer2 are its
            ' inclusive lower and upper bounds, compared later against column 38 of
            ' DataGridView10.
            Dim vibor As Integer = 0
            Dim nomer1 As Integer = 0
            Dim nomer2 As Integer = 0
            Try
                If RadioButton2.Checked = True And linii = 0 Then
                    vibor = 1
                    Dim nomer As String = ""
                    ' An empty start number leaves the lower bound at 0, so the range starts at
                    ' the first support.
                    If TextBox7.Text = "" Then
                        nomer1 = 0
                    Else
                        nomer = TextBox7.Text
                        ' Digit groups in the text are pulled out and packed into one integer: one
                        ' group n gives n*100000, two groups a,b give a*100000+b, three groups
                        ' a,b,c give a*100000+b*1000+c. Example: "12/3" → 1200003, "12/3/4" →
                        ' 1203004. Any other group count leaves nomer1 at 0.
                        Dim matchedStrings_1 As String() = (From m As System.Text.RegularExpressions.Match In _
                        System.Text.RegularExpressions.Regex.Matches(nomer, "[0-9]+(\[0-9]+)?") _
                             Let x = m.ToString() _
                             Select x).ToArray()
                        If matchedStrings_1.Length = 1 Then
                            nomer1 = CDbl(matchedStrings_1(0)) * 100000
                        End If
                        If matchedStrings_1.Length = 2 Then
                            nomer1 = CDbl(matchedStrings_1(0)) * 100000 + CDbl(matchedStrings_1(1))
                        End If
                        If matchedStrings_1.Length = 3 Then
                            nomer1 = CDbl(matchedStrings_1(0)) * 100000 + CDbl(matchedStrings_1(1)) * 1000 + CDbl(matchedStrings_1(2))
                        End If
                    End If
                    If TextBox8.Text = "" Then
                        ' An empty end number uses 100000000 as a large upper bound so the range
                        ' runs on to the last support.
                        nomer2 = 100000000
                    Else
                        nomer = TextBox8.Text
                        Dim matchedStrings_2 As String() = (From m As System.Text.RegularExpressions.Match In _
                        System.Text.RegularExpressions.Regex.Matches(nomer, "[0-9]+(\[0-9]+)?") _
                             Let x = m.ToString() _
                             Select x).ToArray()
                        ' Same packing as the start number; with no groups or four or more, nomer2
                        ' stays 0.
                        If matchedStrings_2.Length = 1 Then
                            nomer2 = CDbl(matchedStrings_2(0)) * 100000
                        End If
                        If matchedStrings_2.Length = 2 Then
                            nomer2 = CDbl(matchedStrings_2(0)) * 100000 + CDbl(matchedStrings_2(1))
                        End If
                        If matchedStrings_2.Length = 3 Then
                            nomer2 = CDbl(matchedStrings_2(0)) * 100000 + CDbl(matchedStrings_2(1)) * 1000 + CDbl(matchedStrings_2(2))
                        End If

                    End If
                End If
            Catch ex As Exception

            End Try

            ' TPpoint1 and TPpoint2 are reused: inside the row loop as a scratch offset point and
            ' the support position, and after each route as the corners of the zoom window.
            Dim TPpoint1(2) As Double
            Dim TPpoint2(2) As Double
            Dim kusok As Integer = 0
            Dim plan As String = ""
            ' Bounding box of all drawn supports, seeded with far-out values so the first point
            ' replaces them; it is not reset between route names, so the final zoom covers every
            ' route.
            Dim TPlevo_X As Double = 1000000000
            Dim TPprav_X As Double = -100000000
            Dim TPlevo_Y As Double = 1000000000
            Dim TPprav_Y As Double = -100000000
            Dim pointresult As Object = Nothing
            ' ShowDialog's result is not checked, so the command continues however the dialog is
            ' closed; ОТVOD2 and ОТVOD1 are read afterwards as distance and layer name.
            Dim Zamer1 As New Отвод
            If Zamer1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            End If
            ' smeni is the half-width of each outline in drawing units. Example: ОТVOD2 = 5 with
            ' scale index 1 (MASHTAB 5) gives smeni = 25, so a plain support gets a 50 × 50
            ' square.
            Dim smeni As Double = ОТVOD2 * MASHTAB
            If smeni = 0 Then
                MsgBox("Расстояние от оси стойки не м.б. равно 0!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 112
            End If
            Dim Layer10 As Object
            Try
                ' Any failure adding the layer is ignored; outlines are still assigned to ОТVOD1
                ' by name later.
                Layer10 = Activdoc.Layers.Add(ОТVOD1)
            Catch
            End Try
            ' RadioButton4 is the pick-on-screen mode: the CAD window is brought forward and the
            ' user selects block references, which are later passed to MASSIVVIBPAM.
            If RadioButton4.Checked = True Then
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ' Clears any preselection in NanoCAD so the on-screen pick starts from
                        ' nothing.
                        Activdoc.SendCommand("UnSelectAll" & vbCr)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    Dim ProcessList As New Process()
                    If progIDstr = "AutoCAD.Application" Then
                        ' GetProcessesByName(...)(0) throws when no such process runs; the
                        ' surrounding Catch then skips bringing the window forward without
                        ' stopping the command.
                        ProcessList = Process.GetProcessesByName("acad")(0)
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            ProcessList = Process.GetProcessesByName("ncad")(0)
                        Catch ex As Exception
                            ' NanoCAD is tried under two process names; the second is used only
                            ' when the first lookup throws.
                            ProcessList = Process.GetProcessesByName("nano")(0)
                        End Try
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        ProcessList = Process.GetProcessesByName("bricscad")(0)
                    End If
                    SetForegroundWindow(ProcessList.MainWindowHandle)
                Catch ex As Exception
                End Try
                Try
                    MsgBox("Выберите опоры в файле!", vbInformation + vbSystemModal, "Сообщение")
                Catch ex As Exception
                End Try
                Dim selections As Object = Nothing
                Try
                    selections = Activdoc.SelectionSets
                    For Each itemSel In selections
                        ' A selection set named Dorlalin left from an earlier run is deleted first
                        ' because SelectionSets.Add fails on a name that already exists.
                        If itemSel.Name = "Dorlalin" Then
                            itemSel.Delete()
                            Exit For
                        End If
                    Next
                    ' Filter with DXF group code 0 (entity type) and value "insert" restricts the
                    ' on-screen pick to block references.
                    Dim typo(0) As Short
                    typo(0) = 0
                    Dim datas(0) As Object
                    datas(0) = "insert"
                    pointresult = Activdoc.SelectionSets.Add("Dorlalin")
                    pointresult.SelectOnScreen(typo, datas)
                    ' An empty pick, or any error during selection, ends the command through label
                    ' 112.
                    If pointresult.Count = 0 Then
                        MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение")
                        GoTo 112
                    End If
                Catch ex As Exception
                    GoTo 112
                End Try
            End If
            Try
                If Namelinii <> "" Then
                    ' Namelinii holds one or more route names separated by "^"; each name is
                    ' processed in turn with its own grid load, duplicate check and drawing pass.
                    Dim masspravo() As String = Namelinii.Split("^")
                    For pusto0 As Integer = 0 To masspravo.Length - 1
                        Dim NomerTORudlini As Integer = 0
                        Dim stroka0 As String = ""
                        Dim TORRRR As Integer = 0
                        Dim TOROactiv As String = ""
                        Try
                            ' OKOF = 0 means DataGridView10 must be filled for this route:
                            ' MASSIVVIBPAM gets the picked set, MASSIVPAM only the name, and
                            ' errors from either are ignored. When OKOF is already 1 the loaded
                            ' grid is reused and only the progress bar and hidden toolbar are
                            ' prepared.
                            If OKOF = 0 Then
                                If RadioButton4.Checked = True Then
                                    Try
                                        MASSIVVIBPAM(masspravo(pusto0), pointresult)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Try
                                        MASSIVPAM(masspravo(pusto0))
                                    Catch ex As Exception
                                    End Try
                                End If
                                OKOF = 1
                            Else
                                ' Progress runs one step per grid row; the toolbar items hidden
                                ' here are shown again at label 112.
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
                            ' Collects each value of column 3 that occurs more than once, listing
                            ' it once with spaces around it; the Contains check on the padded
                            ' value stops a value from being added again. Example: column values
                            ' 1, 2, 2, 3, 2 give " 2 ".
                            For ripka12 As Integer = 0 To DataGridView10.RowCount - 2
                                If stroka0.Contains(" " + DataGridView10.Item(3, ripka12).Value + " ") = False Then
                                    For ripka13 As Integer = ripka12 + 1 To DataGridView10.RowCount - 1
                                        If DataGridView10.Item(3, ripka12).Value = DataGridView10.Item(3, ripka13).Value Then
                                            stroka0 = stroka0 + " " + DataGridView10.Item(3, ripka12).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                            If stroka0 <> "" Then
                                stroka0 = "На трассе: " + masspravo(pusto0) + "-одинаковые опоры №:" + stroka0
                                Message = stroka0 + Chr(13) & "Продолжить???"  ' Define message.
                                Title = "Сообщение"    ' Define title.
                                ' Answering anything other than Yes skips drawing for this route
                                ' only and jumps to label 114, where the per-route cleanup still
                                ' runs.
                                Response = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)  ' Display message.
                                If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then    ' User chose No.
                                    GoTo 114    ' Perform some action.
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        If DataGridView10.RowCount <> 0 Then
                            For stolb12 As Integer = 0 To DataGridView10.RowCount - 1
                                ToolStripProgressBar1.PerformStep()
                                Dim mmmozhno As Integer = 0
                                ' Without the range filter every row qualifies; with it, rows
                                ' marked "-//-" in column 3 are skipped and column 38 must lie
                                ' within nomer1..nomer2 inclusive.
                                If vibor = 1 Then
                                    If DataGridView10.Item(3, stolb12).Value <> "-//-" Then
                                        If nomer1 <= DataGridView10.Item(38, stolb12).Value And nomer2 >= DataGridView10.Item(38, stolb12).Value Then
                                            mmmozhno = 1
                                        End If
                                    End If
                                Else
                                    mmmozhno = 1
                                End If
                                If mmmozhno = 1 Then
                                    ' Rows whose column 6 holds either of the two branch-type
                                    ' texts get no outline and do not count toward TORRRR or the
                                    ' zoom box.
                                    If DataGridView10.Item(6, stolb12).Value <> "3. Ответвление" And DataGridView10.Item(6, stolb12).Value <> "6. Ответвление (без выноски провода)" Then
                                        Dim Profilny(100) As Double
                                        Dim nomerprof As Integer = 0
                                        Dim pointprof As Object = Nothing
                                        Dim TPlevo(2) As Double
                                        Dim TPprav(2) As Double
                                        Dim TplevoPoint(2) As Double
                                        Dim TpPravoPoint(2) As Double
                                        Dim TPzad(2) As Double
                                        Dim Point0 As Object = Nothing
                                        Dim PoinP0 As Object = Nothing
                                        Point0 = DataGridView10.Item(11, stolb12).Value
                                        ' Clone gives a separate copy of the support position from
                                        ' column 11, so writes to TPpoint2 after the loop do not
                                        ' alter the array held in the grid.
                                        TPpoint2 = DataGridView10.Item(11, stolb12).Value.Clone
                                        ' Column 1 holds a collection whose items 13, 15 and 17
                                        ' are read through .value: 17 is an angle in radians, 13
                                        ' and 15 are extra lengths. Only three combinations of 13
                                        ' and 15 draw, and a value equal to 1 meets none of the
                                        ' tests.
                                        PoinP0 = DataGridView10.Item(1, stolb12).Value
                                        ' Both extras below 1: square of side 2·smeni centred on
                                        ' the support and turned by angle a. The offset smeni
                                        ' along a is rotated −90° and +90° for the two sides,
                                        ' pushed smeni forward, then stepped back 2·smeni.
                                        ' Example: point (0,0), a = 0, smeni = 10 → (10,10),
                                        ' (10,−10), (−10,−10), (−10,10).
                                        If PoinP0(13).value < 1 And PoinP0(15).value < 1 Then
                                            TPpoint1(0) = TPpoint2(0) + smeni * Math.Cos(PoinP0(17).value)
                                            TPpoint1(1) = TPpoint2(1) + smeni * Math.Sin(PoinP0(17).value)
                                            ' This first TPlevo value is only a temporary used to
                                            ' build TPprav; TPlevo is recomputed on the opposite
                                            ' side below.
                                            TPlevo(0) = TPpoint2(0) + (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) - (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPprav(0) = TPlevo(0) + smeni * Math.Cos(PoinP0(17).value)
                                            TPprav(1) = TPlevo(1) + smeni * Math.Sin(PoinP0(17).value)
                                            TPprav(2) = 0
                                            TPlevo(0) = TPpoint2(0) - (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) + (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPlevo(0) = TPlevo(0) + smeni * Math.Cos(PoinP0(17).value)
                                            TPlevo(1) = TPlevo(1) + smeni * Math.Sin(PoinP0(17).value)
                                            TPlevo(2) = 0
                                            TpPravoPoint(0) = TPlevo(0) + 2 * smeni * Math.Cos(PoinP0(17).value + Math.PI)
                                            TpPravoPoint(1) = TPlevo(1) + 2 * smeni * Math.Sin(PoinP0(17).value + Math.PI)
                                            TpPravoPoint(2) = 0
                                            TplevoPoint(0) = TPprav(0) + 2 * smeni * Math.Cos(PoinP0(17).value + Math.PI)
                                            TplevoPoint(1) = TPprav(1) + 2 * smeni * Math.Sin(PoinP0(17).value + Math.PI)
                                            TplevoPoint(2) = 0
                                            Profilny(0) = TPlevo(0)
                                            Profilny(1) = TPlevo(1)
                                            Profilny(2) = TPprav(0)
                                            Profilny(3) = TPprav(1)
                                            Profilny(4) = TplevoPoint(0)
                                            Profilny(5) = TplevoPoint(1)
                                            Profilny(6) = TpPravoPoint(0)
                                            Profilny(7) = TpPravoPoint(1)
                                            ' Trims the 101-element buffer to the eight
                                            ' coordinates of four vertices, the flat x,y list
                                            ' AddLightWeightPolyline expects.
                                            ReDim Preserve Profilny(7)
                                            pointprof = Activdoc.ModelSpace.AddLightWeightPolyline(Profilny)
                                            pointprof.Layer = ОТVOD1
                                            pointprof.Closed = True
                                        End If
                                        ' Item 13 below 1 and item 15 above 1: the same rectangle
                                        ' stretched forward by item 15 along a. Example with point
                                        ' (0,0), a = 0, smeni = 10, item 15 = 5: x runs from −10
                                        ' to 15, y from −10 to 10.
                                        If PoinP0(13).value < 1 And PoinP0(15).value > 1 Then
                                            TPpoint1(0) = TPpoint2(0) + smeni * Math.Cos(PoinP0(17).value)
                                            TPpoint1(1) = TPpoint2(1) + smeni * Math.Sin(PoinP0(17).value)
                                            TPlevo(0) = TPpoint2(0) + (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) - (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPprav(0) = TPlevo(0) + (smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value)
                                            TPprav(1) = TPlevo(1) + (smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value)
                                            TPprav(2) = 0
                                            TPlevo(0) = TPpoint2(0) - (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) + (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPlevo(0) = TPlevo(0) + (smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value)
                                            TPlevo(1) = TPlevo(1) + (smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value)
                                            TPlevo(2) = 0
                                            TpPravoPoint(0) = TPlevo(0) + (2 * smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value + Math.PI)
                                            TpPravoPoint(1) = TPlevo(1) + (2 * smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value + Math.PI)
                                            TpPravoPoint(2) = 0
                                            TplevoPoint(0) = TPprav(0) + (2 * smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value + Math.PI)
                                            TplevoPoint(1) = TPprav(1) + (2 * smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value + Math.PI)
                                            TplevoPoint(2) = 0
                                            Profilny(0) = TPlevo(0)
                                            Profilny(1) = TPlevo(1)
                                            Profilny(2) = TPprav(0)
                                            Profilny(3) = TPprav(1)
                                            Profilny(4) = TplevoPoint(0)
                                            Profilny(5) = TplevoPoint(1)
                                            Profilny(6) = TpPravoPoint(0)
                                            Profilny(7) = TpPravoPoint(1)
                                            ReDim Preserve Profilny(7)
                                            pointprof = Activdoc.ModelSpace.AddLightWeightPolyline(Profilny)
                                            pointprof.Layer = ОТVOD1
                                            pointprof.Closed = True
                                        End If
                                        ' Both extras above 1: five vertices. The forward edge is
                                        ' extended by item 15 as above, and a second offset built
                                        ' at a + 90° extends that side by item 13. Example: (0,0),
                                        ' a = 0, smeni = 10, items 13 and 15 = 5 → (15,10),
                                        ' (15,−10), (−10,−10), (−10,15), (10,15).
                                        If PoinP0(13).value > 1 And PoinP0(15).value > 1 Then
                                            TPpoint1(0) = TPpoint2(0) + smeni * Math.Cos(PoinP0(17).value)
                                            TPpoint1(1) = TPpoint2(1) + smeni * Math.Sin(PoinP0(17).value)
                                            TPlevo(0) = TPpoint2(0) + (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) - (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPprav(0) = TPlevo(0) + (smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value)
                                            TPprav(1) = TPlevo(1) + (smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value)
                                            TPprav(2) = 0
                                            TPlevo(0) = TPpoint2(0) - (TPpoint1(1) - TPpoint2(1))
                                            TPlevo(1) = TPpoint2(1) + (TPpoint1(0) - TPpoint2(0))
                                            TPlevo(2) = 0
                                            TPlevo(0) = TPlevo(0) + (smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value)
                                            TPlevo(1) = TPlevo(1) + (smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value)
                                            TPlevo(2) = 0
                                            TplevoPoint(0) = TPprav(0) + (2 * smeni + PoinP0(15).value) * Math.Cos(PoinP0(17).value + Math.PI)
                                            TplevoPoint(1) = TPprav(1) + (2 * smeni + PoinP0(15).value) * Math.Sin(PoinP0(17).value + Math.PI)
                                            TplevoPoint(2) = 0
                                            TPpoint1(0) = TPpoint2(0) + smeni * Math.Cos(PoinP0(17).value + Math.PI / 2)
                                            TPpoint1(1) = TPpoint2(1) + smeni * Math.Sin(PoinP0(17).value + Math.PI / 2)
                                            TpPravoPoint(0) = TPpoint2(0) + (TPpoint1(1) - TPpoint2(1))
                                            TpPravoPoint(1) = TPpoint2(1) - (TPpoint1(0) - TPpoint2(0))
                                            TpPravoPoint(2) = 0
                                            TPzad(0) = TpPravoPoint(0) + (smeni + PoinP0(13).value) * Math.Cos(PoinP0(17).value + Math.PI / 2)
                                            TPzad(1) = TpPravoPoint(1) + (smeni + PoinP0(13).value) * Math.Sin(PoinP0(17).value + Math.PI / 2)
                                            TPzad(2) = 0
                                            TpPravoPoint(0) = TPpoint2(0) - (TPpoint1(1) - TPpoint2(1))
                                            TpPravoPoint(1) = TPpoint2(1) + (TPpoint1(0) - TPpoint2(0))
                                            TpPravoPoint(2) = 0
                                            TpPravoPoint(0) = TpPravoPoint(0) + (smeni + PoinP0(13).value) * Math.Cos(PoinP0(17).value + Math.PI / 2)
                                            TpPravoPoint(1) = TpPravoPoint(1) + (smeni + PoinP0(13).value) * Math.Sin(PoinP0(17).value + Math.PI / 2)
                                            TpPravoPoint(2) = 0
                                            Profilny(0) = TPlevo(0)
                                            Profilny(1) = TPlevo(1)
                                            Profilny(2) = TPprav(0)
                                            Profilny(3) = TPprav(1)
                                            Profilny(4) = TplevoPoint(0)
                                            Profilny(5) = TplevoPoint(1)
                                            Profilny(6) = TpPravoPoint(0)
                                            Profilny(7) = TpPravoPoint(1)
                                            Profilny(8) = TPzad(0)
                                            Profilny(9) = TPzad(1)
                                            ' The buffer is trimmed to DISTANCE elements here
                                            ' rather than a fixed count; its first ten entries
                                            ' hold the five vertices.
                                            ReDim Preserve Profilny(DISTANCE - 1)
                                            pointprof = Activdoc.ModelSpace.AddLightWeightPolyline(Profilny)
                                            pointprof.Layer = ОТVOD1
                                            pointprof.Closed = True
                                        End If
                                        ' Every qualifying row widens the bounding box with its
                                        ' support position, whether or not one of the three shape
                                        ' cases drew an outline.
                                        If Point0(0) > TPprav_X Then
                                            TPprav_X = Point0(0)
                                        End If
                                        If Point0(0) < TPlevo_X Then
                                            TPlevo_X = Point0(0)
                                        End If
                                        If Point0(1) > TPprav_Y Then
                                            TPprav_Y = Point0(1)
                                        End If
                                        If Point0(1) < TPlevo_Y Then
                                            TPlevo_Y = Point0(1)
                                        End If
                                        ' TORRRR = 1 records that at least one row of this route
                                        ' qualified; zero leads to the not-found message.
                                        TORRRR = 1
                                    End If
                                End If
                            Next
                        End If
                        If TORRRR = 0 Then
                            MsgBox("НЕ обнаружена линия: " + masspravo(pusto0), vbInformation + vbSystemModal, "Сообщение")
                        Else
                            ' kusok = 1 remembers that at least one route produced drawing work,
                            ' which enables the zoom and success message after all routes.
                            kusok = 1
                            ' When all supports share one position the box has no size, so a 60 ×
                            ' 60 window centred on it is used instead. Example: a single support
                            ' at (100,200) gives corners (70,170) and (130,230).
                            If TPlevo_X <> TPprav_X Or TPlevo_Y <> TPprav_Y Then
                                TPpoint1(0) = TPlevo_X
                                TPpoint1(1) = TPlevo_Y
                                TPpoint2(0) = TPprav_X
                                TPpoint2(1) = TPprav_Y
                            Else
                                TPpoint1(0) = TPlevo_X - 30
                                TPpoint1(1) = TPlevo_Y - 30
                                TPpoint2(0) = TPpoint1(0) + 60
                                TPpoint2(1) = TPpoint1(1) + 60
                            End If
                        End If
114:
                        ' In pick mode or with several routes the grid is emptied and OKOF reset
                        ' so the next route reloads its own rows; with one route in list mode the
                        ' loaded rows stay for the next run.
                        If RadioButton4.Checked = True Or masspravo.Length > 1 Then
                            DataGridView10.RowCount = 0
                            OKOF = 0
                        End If
                        ' Forces the bar to full even when rows were skipped or the route was
                        ' abandoned at label 114.
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    Next
                End If
                ' After all routes the CAD window is brought forward and zoomed; failures of
                ' either step are ignored and the success message is still shown.
                If kusok = 1 Then
                    Try
                        Dim ProcessList As New Process()
                        If progIDstr = "AutoCAD.Application" Then
                            ProcessList = Process.GetProcessesByName("acad")(0)
                        End If
                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                ProcessList = Process.GetProcessesByName("ncad")(0)
                            Catch ex As Exception
                                ProcessList = Process.GetProcessesByName("nano")(0)
                            End Try
                        End If
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            ProcessList = Process.GetProcessesByName("bricscad")(0)
                        End If
                        SetForegroundWindow(ProcessList.MainWindowHandle)
                    Catch ex As Exception
                    End Try
                    Try
                        ' ZoomWindow takes two opposite corners; they were last set from the
                        ' bounding box, which already spans all routes because it is never reset.
                        Activdoc.Application.ZoomWindow(TPpoint1, TPpoint2)
                    Catch ex As Exception
                    End Try
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
                End If

            Catch ex As Exception
            End Try
        End If
112:
        ' Label 112 is the common exit: it restores every toolbar item hidden during drawing and
        ' clears the progress bar, whether the command finished or was stopped early.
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
