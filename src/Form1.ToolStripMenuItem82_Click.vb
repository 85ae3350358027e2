' Builds a lighting statement of poles along one or more power-line routes from a drawing open in
' a running AutoCAD, NanoCAD or BricsCAD instance, driven through late-bound COM calls. The click
' handler validates the CAD connection and the form state, and reads the scale and length
' coefficient stored in the drawing. It then walks the rows of DataGridView10 for each route name
' in Namelinii. Each eligible pole yields a row in Освещение_ведомость.DataGridView3, and the
' distinct equipment names parsed from its attributes go into DataGridView1 and ToolStripComboBox1
' of that form, which is then shown modally. Every exit path ends at label 111, which restores the
' toolbar and resets the progress bar.
Option Strict Off
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Management
Imports System.Drawing.Printing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to label 111 rather than returning, so toolbar buttons hidden further
    ''' down are always made visible again.
    ''' </summary>
    Private Sub ToolStripMenuItem82_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem82.Click
        ' OSVFUN is assigned before any check, so it is 2 even when validation aborts the handler.
        OSVFUN = 2
        ' When Первоначальная.MOZHNO99 is 1 nothing is built; only the cleanup at label 111 runs.
        If TELREVAN.Первоначальная.MOZHNO99 = 1 Then GoTo 111
        ' GetActiveObject attaches to an already running instance registered under the ProgID and
        ' throws if there is none, which the Catch turns into the "not running" message.
        ' ActiveDocument is cached in Activdoc for all later calls.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 111
            End Try
            Try
                ' IsQuiescent False means the CAD application is busy, for example inside a
                ' command, so COM calls would fail. If the state query itself throws, the check is
                ' skipped and processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 111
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
                GoTo 111
            End Try
            Try
                ' NanoCAD is queried through GetState, while the AutoCAD and BricsCAD branches use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 111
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
                GoTo 111
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 111
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' If the Линии form is still visible, the user has not confirmed a choice of lines
            ' yet.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception
        End Try

        Try
            ' In single-line mode (linii = 0) a line name must be chosen in ComboBox6. In
            ' multi-line mode (linii = 1), the section-between-poles option (RadioButton2) is
            ' refused.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 111
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception
        End Try

        Try
            ' A red status label marks that the active drawing differs from ActName, the one the
            ' data was read from.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception
        End Try

        ' Section mode needs at least one bound; either box may be empty and is then treated as
        ' open-ended further down.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo 111
        End If

        Dim txt As String = "Вы уверены, что хотите сформировать ведомость расстановки опор и фундаментов???"
        Dim style As MsgBoxStyle = vbYesNoCancel
        Dim Title As String = "Сообщение"
        ' The value 32 adds the question icon to the Yes/No/Cancel style. Any answer other than
        ' Yes jumps to label 111.
        Dim Wren As MsgBoxResult = MsgBox(txt, CInt(style) + 32 + TopMostMsg, Title)
        If Wren = vbNo Or Wren = vbCancel Or Wren = vbAbort Or Wren = vbIgnore Then GoTo 111
        ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are rewritten from drawing
        ' properties, and is set back to 0 afterwards.
        MASHMOZHNO = 1

        ' определение  масштаба
        Try
            Dim ff As String = ""
            ' The scale is read from the drawing's custom property. Indexes 0 to 5 of ComboBox14
            ' map to MASHTAB 10, 5, 2, 1, 0.5 and 0.2. Text that matches no list item leaves
            ' SelectedIndex at -1, and MASHTAB keeps its previous value.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", ff)
            ComboBox14.Text = ff
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ex As Exception
            ' A missing property makes GetCustomByKey throw, so the current combo text is stored
            ' as the new property instead.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try

        ' ввод коэффициента длин
        Try
            Dim ff As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", ff)
            ' The coefficient is kept in the drawing with a dot and shown with a comma; the Catch
            ' writes it back converted to a dot.
            TextBox16.Text = ff.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try

        MASHMOZHNO = 0
        ' The lighting form's name list and both grids are emptied first, so results from an
        ' earlier run never mix with this one.
        Try
            Освещение_ведомость.ToolStripComboBox1.Items.Clear()
            Освещение_ведомость.DataGridView1.RowCount = 0
            Освещение_ведомость.DataGridView3.RowCount = 0
        Catch ex As Exception
        End Try


        ' YchNACH, UCH1 and UCH2 are used only in single-line section mode and filter rows by the
        ' key in column 38 of DataGridView10.
        Dim YchNACH As Integer = 0   ' 1 - если задан участок между опорами

        Dim UCH1 As Integer = 0
        Dim UCH2 As Integer = 0

        Try
            If RadioButton2.Checked = True And linii = 0 Then
                YchNACH = 1
                Dim V11 As String = ""
                If TextBox7.Text = "" Then
                    ' An empty start box gives lower bound 0, so the section begins at the first
                    ' pole.
                    UCH1 = 0
                Else
                    V11 = TextBox7.Text
                    ' The regex pulls out the runs of digits, which are packed into one integer
                    ' key. "12/3" gives 12*100000+3 = 1200003, and "5.2.7" gives 5*100000+2*1000+7
                    ' = 502007. With Option Strict Off, the string parts convert to numbers
                    ' implicitly.
                    Dim Raskl As String() = (From M As Match In Regex.Matches(V11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If Raskl.Length = 1 Then UCH1 = Raskl(0) * 100000
                    If Raskl.Length = 2 Then UCH1 = Raskl(0) * 100000 + Raskl(1)
                    If Raskl.Length = 3 Then UCH1 = Raskl(0) * 100000 + Raskl(1) * 1000 + Raskl(2)
                End If

                If TextBox8.Text = "" Then
                    ' An empty end box gives upper bound 100000000, so the section runs to the
                    ' last pole.
                    UCH2 = 100000000
                Else
                    V11 = TextBox8.Text
                    Dim Raskl As String() = (From M As Match In Regex.Matches(V11, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If Raskl.Length = 1 Then UCH2 = Raskl(0) * 100000
                    If Raskl.Length = 2 Then UCH2 = Raskl(0) * 100000 + Raskl(1)
                    If Raskl.Length = 3 Then UCH2 = Raskl(0) * 100000 + Raskl(1) * 1000 + Raskl(2)
                End If
            End If
        Catch ex As Exception
        End Try

        Dim POINT1(2) As Double ' НЕ В МИЛИМЕТРАХ
        Dim POINT2(2) As Double ' НЕ В МИЛИМЕТРАХ

        Dim VRPERV As Integer = 0
        ' The two pairs hold the minimum and maximum X (milpoint) and Y (milpointX) of every
        ' processed pole across all routes, starting from sentinels that any real coordinate
        ' replaces. They size the final zoom window.
        Dim milpoint_1, milpoint_2 As Double
        milpoint_1 = 1000000000
        milpoint_2 = -100000000

        Dim milpointX_1, milpointX_2 As Double
        milpointX_1 = 1000000000
        milpointX_2 = -100000000

        Dim SelectionList As Object = Nothing

        ' In picking mode (RadioButton4) the poles come from an on-screen selection rather than
        ' the whole route.
        If RadioButton4.Checked = True Then

            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD first gets UnSelectAll, so an existing pick set does not leak into
                    ' the new selection.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If

            Try
                ' The first process with the application's executable name is brought to the front
                ' so the user can pick in it. If no such process exists, indexing (0) throws and
                ' the focus change is skipped.
                Dim ss As New Process
                If progIDstr = "AutoCAD.Application" Then
                    ss = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ss = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        ss = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    ss = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(ss.MainWindowHandle)
            Catch ex As Exception
            End Try

            Try
                MsgBox("Выберите опоры в файле!", vbSystemModal + vbOKOnly + vbInformation, "Сообщение")
            Catch ex As Exception
            End Try

            Try
                Dim SelectionLists As Object = Activdoc.SelectionSets
                ' A selection set with an existing name cannot be added again, so any leftover
                ' "Brirolio72" is deleted before Add.
                For Each SelectionList In SelectionLists
                    If SelectionList.Name = "Brirolio72" Then
                        SelectionList.Delete()
                        Exit For
                    End If
                Next SelectionList

                ' Filter code 0 with "insert" restricts the pick to block references.
                Dim objPick(0) As Short
                Dim objPicks(0) As Object
                objPick(0) = 0
                objPicks(0) = "insert"

                SelectionList = Activdoc.SelectionSets.Add("Brirolio72")
                SelectionList.SelectOnScreen(objPick, objPicks)
                ' An empty pick ends the handler through label 111, and so does any COM error
                ' while selecting.
                If SelectionList.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbSystemModal + vbOKOnly + vbInformation, "Сообщение")
                    GoTo 111
                End If
            Catch ex As Exception
                GoTo 111
            End Try
        End If

        Try
            If Namelinii <> "" Then

                ' Namelinii may hold several route names separated by "^"; each is processed in
                ' turn with its own duplicate check and "not found" message.
                Dim pparr As String() = Namelinii.Split("^")
                For zik As Integer = 0 To pparr.Length - 1
                    Dim SPISOKIP As String = ""
                    Dim OPORAEST As Integer = 0

                    Try
                        ' When OKOF is 0, the data for this route is loaded by MASSIVVIBPAM (pick
                        ' mode, with the selection set) or MASSIVPAM (whole route), and OKOF is
                        ' set to 1. When OKOF is already 1, the grid is used as it stands; the
                        ' progress bar is sized to its row count, and the toolbar buttons are
                        ' hidden until label 111.
                        If OKOF = 0 Then

                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(pparr(zik), SelectionList)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(pparr(zik))
                                Catch ex As Exception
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

                    Catch ex As Exception
                    End Try

                    ' проверка на одинаковые опоры ДЛЯ ОСВЕЩЕНИЯ
                    Try

                        ' Duplicate pole numbers in column 3 are found with a forward scan.
                        ' Numbers are kept space-padded in SPISOKIP so Contains matches whole
                        ' numbers only. For column values 1, 2, 1, 3, 2 the list becomes " 1  2 ".
                        For ikl As Integer = 0 To DataGridView10.RowCount - 2
                            If SPISOKIP.Contains(" " & DataGridView10.Item(3, ikl).Value & " ") = False Then
                                For iklll As Integer = ikl + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, ikl).Value = DataGridView10.Item(3, iklll).Value Then
                                        SPISOKIP = SPISOKIP & " " & DataGridView10.Item(3, ikl).Value & " "
                                        Exit For
                                    End If
                                Next iklll
                            End If
                        Next ikl


                        If SPISOKIP <> "" Then
                            SPISOKIP = "На трассе: " & pparr(zik) & "-одинаковые опоры №:" & SPISOKIP

                            txt = SPISOKIP & Chr(13) & "Продолжить???"
                            Title = "Сообщение"
                            Wren = MsgBox(txt, CInt(style) + 32 + TopMostMsg, Title)
                            ' Declining skips this route's rows by jumping to label 112, where the
                            ' grid is still reset for the next route.
                            If Wren = vbNo Or Wren = vbCancel Or Wren = vbAbort Or Wren = vbIgnore Then GoTo 112
                        End If
                    Catch ex As Exception
                    End Try

                    ' The previous pole's azimuth (ДИРЕКЦИОННЫЙ_УГОЛ) and the flag that one is
                    ' known (УКАЗАНО) are reset for every route, so the first pole of each route
                    ' never gets a turn angle.
                    Dim ДИРЕКЦИОННЫЙ_УГОЛ As Double = 0
                    Dim УКАЗАНО As Integer = 0

                    If DataGridView10.RowCount <> 0 Then
                        For i As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim pan As Integer = 0


                            If YchNACH = 1 Then
                                ' In section mode, "-//-" rows are excluded, and a row is kept
                                ' only if its column 38 key lies between UCH1 and UCH2 inclusive.
                                ' Outside section mode every row is kept.
                                If DataGridView10.Item(3, i).Value <> "-//-" Then
                                    If UCH1 <= DataGridView10.Item(38, i).Value And UCH2 >= DataGridView10.Item(38, i).Value Then
                                        pan = 1
                                    End If
                                End If
                            Else
                                pan = 1
                            End If

                            If pan = 1 Then

                                ' Rows of the two branch-off types are left out of the statement
                                ' and do not count toward OPORAEST.
                                If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then

                                    Dim koox1 As Object = Nothing
                                    Dim POINT11(2) As Double

                                    POINT11 = DataGridView10.Item(11, i).Value
                                    koox1 = DataGridView10.Item(1, i).Value

                                    Dim koox2 As Object = Nothing
                                    koox2 = DataGridView10.Item(11, i).Value

                                    ' Column 11 holds the insertion point; its X and Y widen the
                                    ' running bounding box.
                                    If koox2(0) > milpoint_2 Then milpoint_2 = koox2(0)
                                    If koox2(0) < milpoint_1 Then milpoint_1 = koox2(0)
                                    If koox2(1) > milpointX_2 Then milpointX_2 = koox2(1)
                                    If koox2(1) < milpointX_1 Then milpointX_1 = koox2(1)

                                    Try
                                        ' Column 17 holds the block's attribute array. Attributes
                                        ' 7, 9 and 13 are "*"-separated strings, and 9 and 13 may
                                        ' hold several "^"-separated groups.
                                        Dim AXBAZE As Object = DataGridView10.Item(17, i).Value
                                        Try
                                            If AXBAZE(7).TextString.ToString <> "" And AXBAZE(7).TextString.ToString <> "0" Then
                                                Dim rzax1 As String = AXBAZE(7).TextString.ToString
                                                Dim RazBazeX As String() = rzax1.Split("*")
                                                ' From attribute 7, fields 4, 7, 10 and so on, plus
                                                ' field 0, are taken as equipment names. Each new
                                                ' name is added both to the combo list and as a row
                                                ' of DataGridView1. For "A*x*y*z*B*p*q*C" the names
                                                ' are B, C and A.
                                                For zk0 As Integer = 4 To RazBazeX.Length - 1 Step 3
                                                    If Освещение_ведомость.ToolStripComboBox1.Items.Contains(RazBazeX(zk0)) = False Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(RazBazeX(zk0))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()
                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = RazBazeX(zk0)
                                                    End If
                                                Next zk0
                                                Try
                                                    If Освещение_ведомость.ToolStripComboBox1.Items.Contains(RazBazeX(0)) = False Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(RazBazeX(0))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()
                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = RazBazeX(0)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            If AXBAZE(9).TextString.ToString <> "" And AXBAZE(9).TextString.ToString <> "0" Then
                                                Dim razbazogr As String() = AXBAZE(9).TextString.ToString.Split("^")
                                                For gfor As Integer = 0 To razbazogr.Length - 1
                                                    Dim razbazbazaA As String() = razbazogr(gfor).Split("*")
                                                    ' In each "^" group of attribute 9, fields 1, 4, 7
                                                    ' and so on are the names.
                                                    For zkog As Integer = 1 To razbazbazaA.Length - 1 Step 3
                                                        If Освещение_ведомость.ToolStripComboBox1.Items.Contains(razbazbazaA(zkog)) = False Then
                                                            Освещение_ведомость.ToolStripComboBox1.Items.Add(razbazbazaA(zkog))
                                                            Освещение_ведомость.DataGridView1.Rows.Add()
                                                            Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = razbazbazaA(zkog)
                                                        End If
                                                    Next zkog
                                                Next gfor
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            If AXBAZE(13).TextString.ToString <> "" And AXBAZE(13).TextString.ToString <> "0" Then
                                                Dim рррr As String() = AXBAZE(13).TextString.ToString.Split("^")
                                                For gg As Integer = 0 To рррr.Length - 1
                                                    Dim razbazbaza As String() = рррr(gg).Split("*")
                                                    For iij As Integer = 1 To razbazbaza.Length - 1 Step 3
                                                        ' Attribute 13 uses the same layout, but a name is
                                                        ' skipped when the field after it is "0". If that
                                                        ' following field is missing, the indexing throws,
                                                        ' and the rest of this attribute is dropped by the
                                                        ' Catch.
                                                        If Освещение_ведомость.ToolStripComboBox1.Items.Contains(razbazbaza(iij)) = False And razbazbaza(iij + 1) <> "0" Then
                                                            Освещение_ведомость.ToolStripComboBox1.Items.Add(razbazbaza(iij))
                                                            Освещение_ведомость.DataGridView1.Rows.Add()
                                                            Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = razbazbaza(iij)
                                                        End If
                                                    Next iij
                                                Next gg
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            ' ВВОД В ОСВЕЩЕНИЕ
                                            Освещение_ведомость.DataGridView3.Rows.Add()
                                            Освещение_ведомость.DataGridView3.Item(0, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, i).Value

                                            Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""

                                            ' Columns 1 to 3 receive the raw attribute strings, or
                                            ' stay empty when the attribute is "" or "0".
                                            If AXBAZE(7).TextString.ToString <> "" And AXBAZE(7).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = AXBAZE(7).TextString.ToString
                                            If AXBAZE(9).TextString.ToString <> "" And AXBAZE(9).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = AXBAZE(9).TextString.ToString
                                            If AXBAZE(13).TextString.ToString <> "" And AXBAZE(13).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = AXBAZE(13).TextString.ToString

                                            Освещение_ведомость.DataGridView3.Item(4, Освещение_ведомость.DataGridView3.RowCount - 1).Value = pparr(zik)
                                            Освещение_ведомость.DataGridView3.Item(6, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(DISTANCE, i).Value

                                            ' Column 8 is the first value of column 1's object
                                            ' divided by MASHTAB, formatted with
                                            ' Первоначальная.OKRUGLENIE; pole-only rows get "0".
                                            ' At scale index 1 (MASHTAB 5), a value of 250 becomes
                                            ' 50.
                                            If DataGridView10.Item(6, i).Value <> "2. Только опора" Then Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = Format(CDbl(koox1(0).value) / MASHTAB, Первоначальная.OKRUGLENIE) Else Освещение_ведомость.DataGridView3.Item(8, Освещение_ведомость.DataGridView3.RowCount - 1).Value = "0"

                                            Try
                                                Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                                Dim azimut22 As Double = koox1(1).value

                                                If УКАЗАНО = 1 Then
                                                    ' The turn angle is the difference between this
                                                    ' pole's azimuth and the previous one, converted
                                                    ' from radians to degrees. Anything over 180 is
                                                    ' folded, so 350 becomes 10, and only angles of 2°
                                                    ' or more are written. Previous 0.5 rad and current
                                                    ' 0.6 rad give 5.7296°, shown as 5° 43' 46ʺ.
                                                    Dim razb As Double = Math.Abs(ДИРЕКЦИОННЫЙ_УГОЛ - azimut22) * 180 / Math.PI
                                                    If razb > 180 Then razb = 360 - razb
                                                    If razb >= 2 Then
                                                        Dim rg As Double = Int(razb)
                                                        Dim rgst As Double = razb - rg
                                                        Dim rgm As Double = Int(rgst * 60)
                                                        Dim rgsec As Double = Math.Round(((rgst * 60) - rgm) * 60)
                                                        ' Rounding seconds can reach 60, which carries into
                                                        ' minutes, and 60 minutes carry into degrees.
                                                        If rgsec >= 60 Then rgsec -= 60 : rgm += 1
                                                        If rgm >= 60 Then rgm -= 60 : rg += 1
                                                        Освещение_ведомость.DataGridView3.Item(9, Освещение_ведомость.DataGridView3.RowCount - 1).Value = rg & "° " & rgm & "' " & rgsec & "ʺ"
                                                    End If
                                                End If

                                                ДИРЕКЦИОННЫЙ_УГОЛ = azimut22
                                                УКАЗАНО = 1
                                            Catch ex As Exception
                                            End Try

                                            Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""

                                            ' ВЫБОРКА БЛОКА, ЗУМ ОКНОМ И ЧТЕНИЕ АТРИБУТА
                                            Try
                                                ' A 4-by-4 unit window around the insertion point is
                                                ' zoomed to before selecting, so the area being
                                                ' selected is on screen.
                                                Dim POINT111(2), POINT22(2) As Double
                                                POINT111(0) = koox2(0) - 2
                                                POINT111(1) = koox2(1) - 2
                                                POINT111(2) = 0
                                                POINT22(0) = koox2(0) + 2
                                                POINT22(1) = koox2(1) + 2
                                                POINT22(2) = 0

                                                Activdoc.Application.ZoomWindow(POINT111, POINT22)

                                                Dim SelectionList2 As Object = Nothing

                                                Dim SelectionLists2 As Object = Activdoc.SelectionSets
                                                For Each SelectionList2 In SelectionLists2
                                                    If SelectionList2.Name = "Brirolio179" Then
                                                        SelectionList2.Delete()
                                                        Exit For
                                                    End If
                                                Next SelectionList2

                                                ' Filter codes 0 and 8 restrict the set to block
                                                ' references on layer "ВЛ_Пикетаж".
                                                Dim objPick2(1) As Short
                                                Dim objPicks2(1) As Object

                                                objPick2(0) = 0
                                                objPicks2(0) = "insert"

                                                objPick2(1) = 8
                                                objPicks2(1) = "ВЛ_Пикетаж"


                                                SelectionList2 = Activdoc.SelectionSets.Add("Brirolio179")

                                                If progIDstr = "NanoCAD.Application" Then
                                                    ' NanoCAD uses selection mode 5 (all matching
                                                    ' objects in the drawing), so only a block whose
                                                    ' insertion point lies within 1 unit of the pole in
                                                    ' X and Y is accepted.
                                                    SelectionList2.Select(5, POINT111, POINT22, objPick2, objPicks2)

                                                    For Each elem As Object In SelectionList2
                                                        If elem.ObjectName = "AcDbBlockReference" Then
                                                            Dim PdV2(2) As Double
                                                            PdV2 = elem.Insertionpoint
                                                            If Math.Abs(koox2(0) - PdV2(0)) < 1 And Math.Abs(koox2(1) - PdV2(1)) < 1 Then
                                                                Dim atrs As Object = elem.GetAttributes
                                                                Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = atrs(0).TextString
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    ' Other applications use a crossing selection (mode
                                                    ' 1) over the window, and the first block reference
                                                    ' found supplies column 7.
                                                    SelectionList2.Select(1, POINT111, POINT22, objPick2, objPicks2)

                                                    For Each elem As Object In SelectionList2
                                                        If elem.ObjectName = "AcDbBlockReference" Then
                                                            Dim atrs As Object = elem.GetAttributes
                                                            Освещение_ведомость.DataGridView3.Item(7, Освещение_ведомость.DataGridView3.RowCount - 1).Value = atrs(0).TextString
                                                            Exit For
                                                        End If
                                                    Next
                                                End If


                                            Catch ex As Exception
                                            End Try
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception
                                    End Try

                                    ' OPORAEST marks that at least one row of this route reached
                                    ' the statement.
                                    OPORAEST = 1
                                End If
                            End If
                        Next i
                    End If

                    If OPORAEST = 0 Then
                        MsgBox("НЕ обнаружена линия: " & pparr(zik), vbSystemModal + vbOKOnly + vbInformation, "Сообщение")
                    Else
                        VRPERV = 1

                        ' With more than one distinct point the box itself becomes the final zoom
                        ' window. A single point gets a 60-unit square instead: a pole at (100,
                        ' 200) gives a window from (70, 170) to (130, 230).
                        If milpoint_2 <> milpoint_1 Or milpointX_2 <> milpointX_1 Then
                            POINT1(0) = milpoint_1
                            POINT1(1) = milpointX_1
                            POINT2(0) = milpoint_2
                            POINT2(1) = milpointX_2
                        Else
                            POINT1(0) = milpoint_1 - 30
                            POINT1(1) = milpointX_1 - 30
                            POINT2(0) = POINT1(0) + 60
                            POINT2(1) = POINT1(1) + 60
                        End If

                    End If

112:
                    ' In pick mode, or with several routes, the grid is cleared and OKOF reset, so
                    ' the next route reloads its own data.
                    If RadioButton4.Checked = True Or pparr.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next zik
            End If

            ' The dialog is shown only if some route produced rows. Names are sorted and
            ' selections cleared first, and after the dialog closes the view zooms back to all
            ' processed poles.
            If VRPERV = 1 Then
                Освещение_ведомость.DataGridView1.Sort(Освещение_ведомость.DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                Освещение_ведомость.DataGridView1.CurrentCell = Nothing
                Освещение_ведомость.DataGridView1.ClearSelection()
                Освещение_ведомость.DataGridView3.CurrentCell = Nothing
                Освещение_ведомость.DataGridView3.ClearSelection()

                Освещение_ведомость.ShowDialog()

                Try
                    Activdoc.Application.ZoomWindow(POINT1, POINT2)
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception
        End Try

111:
        ' Every path reaches this cleanup, which undoes the hiding done while rows are processed.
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


        ' The progress bar is hidden and reset to zero, ready for the next run.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0


    End Sub
End Class
