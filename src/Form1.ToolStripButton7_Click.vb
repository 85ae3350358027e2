' Measures a power-line route in the drawing open in a running AutoCAD, NanoCAD or BricsCAD
' instance, which it reaches through COM. The click checks the CAD session and form state and asks
' for confirmation. It then syncs the scale and coefficient with the drawing's custom properties.
' For each line name in Namelinii it reads the rows held in DataGridView10 and adds up route
' length, support counts by type and status, branch count and branch length, and a bounding box.
' Results go to TextBox9 and RichTextBox2 and the view is zoomed to the box; every early exit
' jumps to label 1, which restores the toolbar.
Imports System.IO.IsolatedStorage
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Text.RegularExpressions.Regex
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports System.Data.SQLite


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click

        ' Each of the three blocks binds AcadApp and Activdoc to the running instance matching
        ' progIDstr. GetActiveObject throws when none is running, which is reported and ends the
        ' command. The busy check uses GetAcadState for AutoCAD and BricsCAD; if that check itself
        ' fails, the error is ignored and the command goes on.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                ' 16 adds the critical-stop icon and 4096 makes the box system-modal; every error
                ' box in this handler uses that pair, and information boxes use 64 instead of 16.
                MsgBox("Не запущен AutoCAD!!!", 16 + 4096, "Ошибка")
                GoTo 1
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
        End If

        ' NanoCAD follows the same sequence, but its state object is read through GetState.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", 16 + 4096, "Ошибка")
                GoTo 1
            End Try

            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo 1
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
                MsgBox("Не запущен BricsCAD!!!", 16 + 4096, "Ошибка")
                GoTo 1
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", 16 + 4096, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' While the Линии window is still visible, a line choice is still pending, so the
            ' command stops until the user confirms it there.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", 16 + 4096, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        'проверка ввода номера линии ЛЭП
        Try
            ' With linii = 0 a line name must be present in ComboBox6; with linii = 1 the
            ' section-between-supports mode of RadioButton2 is refused.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", 16 + 4096, "Ошибка")
                GoTo 1
            ElseIf linii = 1 And RadioButton2.Checked Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", 16 + 4096, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        'проверка на активное окно чертежа
        Try
            ' A red status label means the active drawing is no longer the one named in ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + chr(13) + "Активируйте: " + ActName + chr(13) + "или обновите файл", 16 + 4096, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        ' Section mode needs at least one bound. If only one box is filled, the other bound is
        ' left open (0 or 100000000) further down.
        If RadioButton2.Checked And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", 16 + 4096, "Ошибка")
        Else
            Dim mesg = "Вы уверены, что хотите определить параметры трассы???"
            Dim style = vbYesNoCancel
            Dim title = "Сообщение"
            Dim reslt = MsgBox(mesg, style + 32 + TopMostMsg, title)

            ' Only Yes continues; any other answer ends the command through label 1.
            If reslt = MsgBoxResult.No Or reslt = MsgBoxResult.Cancel Or reslt = MsgBoxResult.Abort Or reslt = MsgBoxResult.Ignore Then GoTo 1

            TextBox9.Text = ""
            RichTextBox2.Text = ""

            ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are written from the drawing
            ' below, and drops back to 0 before any counting starts.
            MASHMOZHNO = 1
            Try
                Dim LINJKF As String = ""
                ' GetCustomByKey throws when the key is absent, and the Catch then creates the
                ' property from the current ComboBox14 text, so the drawing adopts the form's
                ' scale. The six list positions map to divisors 10, 5, 2, 1, 0.5 and 0.2; if the
                ' stored text selects none of them, MASHTAB keeps its earlier value.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", LINJKF)
                ComboBox14.Text = LINJKF
                If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
                If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
                If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
                If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
                If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
                If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            End Try

            Try
                Dim RashstrJB As String = ""
                ' The coefficient is stored in the drawing with a dot and shown with a comma; when
                ' the property is missing, the Catch writes it back with a dot.
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", RashstrJB)
                TextBox16.Text = RashstrJB.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            End Try

            MASHMOZHNO = 0

            ' NETNET = 1 switches the row loop to section filtering by nu1..nu2. MASSIVSLOJ holds
            ' up to 101 pairs of support type and count as strings, and KOLSLOJDOP counts the
            ' filled pairs.
            Dim NETNET As Integer = 0
            Dim nu1 As Integer = 0
            Dim nu2 As Integer = 0
            Dim LENGHTRASSA As Double = 0
            Dim MASSIVSLOJ(100, 1) As String
            Dim KOLSLOJDOP As Integer = 0
            Dim KOLSLOJDOP2 As Integer = 0
            Dim LENGHTOTAV As Double = 0
            Dim KOLOPORIZMEN As Integer = 0
            Dim KOLOPORIVID As Integer = 0
            Dim KOLOPORIZAMEN As Integer = 0
            Dim KOLOPORIVStrusi As Integer = 0
            Dim KOLOPORIZamPOMUSHAB As Integer = 0

            Try
                ' A support number becomes one comparable integer built from its digit runs. One
                ' run n gives n*100000, two runs a, b give a*100000+b, and three runs a, b, c give
                ' a*100000+b*1000+c. For example "12/3" becomes 1200003 and "12" becomes 1200000.
                ' An empty start box gives 0 and an empty end box gives 100000000; more than three
                ' runs leave the bound unchanged.
                If RadioButton2.Checked And linii = 0 Then
                    NETNET = 1
                    Dim sss As String = ""
                    If TextBox7.Text = "" Then
                        nu1 = 0
                    Else
                        sss = TextBox7.Text
                        Dim Stref = System.Text.RegularExpressions.Regex.Matches(sss, "[0-9]+(\[0-9]+)?").Cast(Of Object).[Select](Function(M) DirectCast(M, System.Text.RegularExpressions.Match)).[Select](Function(M) M.Groups(0).Value).ToArray()
                        If Stref.Length = 1 Then nu1 = Stref(0) * 100000
                        If Stref.Length = 2 Then nu1 = Stref(0) * 100000 + Stref(1)
                        If Stref.Length = 3 Then nu1 = Stref(0) * 100000 + Stref(1) * 1000 + Stref(2)
                    End If

                    If TextBox8.Text = "" Then
                        nu2 = 100000000
                    Else
                        sss = TextBox8.Text
                        Dim Stref = System.Text.RegularExpressions.Regex.Matches(sss, "[0-9]+(\[0-9]+)?").Cast(Of Object).[Select](Function(M) DirectCast(M, System.Text.RegularExpressions.Match)).[Select](Function(M) M.Groups(0).Value).ToArray()
                        If Stref.Length = 1 Then nu2 = Stref(0) * 100000
                        If Stref.Length = 2 Then nu2 = Stref(0) * 100000 + Stref(1)
                        If Stref.Length = 3 Then nu2 = Stref(0) * 100000 + Stref(1) * 1000 + Stref(2)
                    End If
                End If
            Catch ex As Exception
            End Try

            Dim STROKAOPR As Integer = 0
            Dim TEXT As String = ""

            Dim Stretching(2) As Double
            Dim Stretching2(2) As Double

            ' The box starts inverted so that the first included support sets every edge. It is
            ' not reset between lines, so the final zoom spans all the lines processed.
            Dim xmin As Double = 1000000000
            Dim xmax As Double = -100000000
            Dim ymin As Double = 1000000000
            Dim ymax As Double = -100000000

            ' запрос на ввод участка по опорам
            Dim Polylin = Nothing

            ' выбираются опоры (точки) в файле (если режим Участок)
            If RadioButton4.Checked Then

                ' In NanoCAD the current selection is cleared before the on-screen pick.
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        Activdoc.SendCommand("UnSelectAll" + chr(13))
                    Catch ex As Exception
                    End Try
                End If

                ' The CAD main window is brought to the front so the user can pick supports there;
                ' NanoCAD is looked up under two process names. If no process is found, indexing
                ' (0) throws and the focus step is skipped silently.
                Try
                    'фокус на окне AutoCAD!!!
                    Dim proc As New System.Diagnostics.Process
                    If progIDstr = "AutoCAD.Application" Then
                        proc = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            proc = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                        Catch ex As Exception
                            proc = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                        End Try
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        proc = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)
                    End If
                    SetForegroundWindow(proc.MainWindowHandle)
                Catch ex As Exception
                End Try

                Try
                    MsgBox("Выберите опоры в файле!", 64 + 4096, "Сообщение")
                Catch ex As Exception
                End Try

                Dim RRpam As Object = Nothing
                Try
                    ' A selection set named Dorlalin left over from an earlier run is deleted
                    ' first, because adding a set under an existing name fails.
                    Dim XXpam As Object = Activdoc.SelectionSets()
                    For Each Polylin In XXpam
                        If Polylin.Name = "Dorlalin" Then
                            Polylin.Delete()
                            Exit For
                        End If
                    Next

                    ' Filter group code 0 with "insert" restricts the on-screen pick to block
                    ' references.
                    Dim FilterType(0) As Short
                    Dim FilterData(0) As Object
                    FilterType(0) = 0
                    FilterData(0) = "insert"
                    Polylin = Activdoc.SelectionSets.Add("Dorlalin")
                    Polylin.SelectOnScreen(FilterType, FilterData)

                    ' An empty pick, or any error while picking, ends the command.
                    If Polylin.Count = 0 Then
                        MsgBox("Вы не выбрали опоры на трассе!!!", 64 + 4096, "Сообщение")
                        GoTo 1
                    End If
                Catch ex As Exception
                    GoTo 1
                End Try
            End If

            Try
                ' Namelinii may hold several line names joined by '^', and each one is processed
                ' in turn against DataGridView10.
                If Namelinii <> "" Then
                    Dim MASSLIN() As String = Namelinii.Split("^"c)
                    For NL As Integer = 0 To MASSLIN.Length - 1
                        Dim KOLNET As Integer = 0
                        Dim OPORPOVTOR As String = ""
                        Dim LINNAID As Integer = 0
                        Dim STRPUST As String = ""

                        Try
                            ' OKOF = 0 means the grid still has to be filled for this line:
                            ' MASSIVVIBPAM gets the name and the picked set Polylin in selection
                            ' mode, otherwise MASSIVPAM gets the name alone. Errors from either
                            ' call are ignored, and OKOF becomes 1. When OKOF is already set, the
                            ' existing rows are reused, the progress bar is sized to the row count
                            ' and the toolbar buttons stay hidden until label 1.
                            If OKOF = 0 Then
                                If RadioButton4.Checked Then
                                    Try
                                        MASSIVVIBPAM(MASSLIN(NL), Polylin)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Try
                                        MASSIVPAM(MASSLIN(NL))
                                    Catch ex As Exception
                                    End Try
                                End If
                                OKOF = 1
                            Else
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                                ToolStripProgressBar1.Value = 1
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

                        'проверка на одинаковые номера опор
                        Try
                            ' Column 3 holds the support number. Each number not yet listed is
                            ' searched for among the later rows and recorded once in OPORPOVTOR,
                            ' wrapped in spaces so Contains matches whole numbers; for example,
                            ' numbers 1, 2, 2, 3, 2 give " 2 ". Declining to continue jumps to
                            ' label 2 and skips this line's totals.
                            For i1 As Integer = 0 To DataGridView10.RowCount - 2
                                If Not OPORPOVTOR.Contains(" " + DataGridView10(3, i1).Value + " ") Then
                                    For i2 As Integer = i1 + 1 To DataGridView10.RowCount - 1
                                        If DataGridView10(3, i1).Value = DataGridView10(3, i2).Value Then
                                            OPORPOVTOR = OPORPOVTOR + " " + DataGridView10(3, i1).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next

                            If OPORPOVTOR <> "" Then
                                OPORPOVTOR = "На трассе: " + MASSLIN(NL) + "-одинаковые опоры №:" + OPORPOVTOR
                                mesg = OPORPOVTOR + chr(13) + "Продолжить???"
                                title = "Сообщение"
                                reslt = MsgBox(mesg, style + 32 + TopMostMsg, title)
                                If reslt = MsgBoxResult.No Or reslt = MsgBoxResult.Cancel Or reslt = MsgBoxResult.Abort Or reslt = MsgBoxResult.Ignore Then GoTo 2
                            End If
                        Catch ex As Exception
                        End Try

                        If DataGridView10.RowCount <> 0 Then
                            For j As Integer = 0 To DataGridView10.RowCount - 1
                                ToolStripProgressBar1.PerformStep()
                                Dim VIBOR As Integer = 0
                                ' In section mode a row counts only if its number is not "-//-"
                                ' and its column 38 code lies within nu1..nu2; in every other mode
                                ' all rows are taken.
                                If NETNET = 1 Then
                                    If DataGridView10(3, j).Value <> "-//-" Then
                                        If nu1 <= DataGridView10(38, j).Value And nu2 >= DataGridView10(38, j).Value Then VIBOR = 1
                                    End If
                                Else
                                    VIBOR = 1
                                End If

                                If VIBOR = 1 Then
                                    Dim Coord As Object = Nothing
                                    ' Column 11 is read as a point array (X at 0, Y at 1), column
                                    ' 1 as an array whose first element gives the length through
                                    ' .value, and column 17 as an attribute array.
                                    Coord = DataGridView10(11, j).Value
                                    Dim Dlina As Object = Nothing
                                    Dlina = DataGridView10(1, j).Value
                                    Dim Atrib As Object = Nothing
                                    Atrib = DataGridView10(17, j).Value

                                    ' Main-line length skips rows typed "2. Только опора" or "8.
                                    ' Дополнительно". In section mode the row whose code equals
                                    ' nu2 adds nothing, so for supports 5 to 8 only the rows of 5,
                                    ' 6 and 7 are summed.
                                    If DataGridView10(6, j).Value <> "2. Только опора" And DataGridView10(7, j).Value = "Магистральная линия" And DataGridView10(6, j).Value <> "8. Дополнительно" Then
                                        If NETNET = 1 Then
                                            If nu2 <> DataGridView10(38, j).Value Then LENGHTRASSA = LENGHTRASSA + Dlina(0).value
                                        Else
                                            LENGHTRASSA = LENGHTRASSA + Dlina(0).value
                                        End If
                                    End If

                                    ' Rows that are not branch points are counted as supports and
                                    ' tallied by the type text found in column DISTANCE.
                                    If DataGridView10(6, j).Value <> "3. Ответвление" And DataGridView10(6, j).Value <> "6. Ответвление (без выноски провода)" Then
                                        KOLOPORIZMEN = KOLOPORIZMEN + 1
                                        Dim TIPOP As String = ""
                                        TIPOP = DataGridView10(DISTANCE, j).Value
                                        ' The scan compares TIPOP with each filled slot in turn.
                                        ' If it reaches slot KOLSLOJDOP without a match, it stores
                                        ' TIPOP there with count 1, grows KOLSLOJDOP and moves k1
                                        ' past the bound to stop. Types A, B, A end as A=2, B=1
                                        ' with KOLSLOJDOP = 2.
                                        For k1 As Integer = 0 To KOLSLOJDOP
                                            If MASSIVSLOJ(k1, 0) = TIPOP Then
                                                MASSIVSLOJ(k1, 1) = CInt(MASSIVSLOJ(k1, 1)) + 1
                                                Exit For
                                            End If
                                            If MASSIVSLOJ(k1, 0) <> TIPOP And k1 = KOLSLOJDOP Then
                                                MASSIVSLOJ(k1, 0) = TIPOP
                                                MASSIVSLOJ(k1, 1) = "1"
                                                KOLSLOJDOP = KOLSLOJDOP + 1
                                                k1 = KOLSLOJDOP
                                            End If
                                        Next

                                        Try
                                            ' Attribute 19 sorts each support by status code: "0"
                                            ' or empty, "1", "2" and "3" feed the new, existing,
                                            ' dismantled and replaced counters reported below.
                                            ' Other values and read errors are ignored.
                                            If Atrib(19).TextString = "0" Or Atrib(19).TextString = "" Then KOLOPORIVID = KOLOPORIVID + 1
                                            If Atrib(19).TextString = "1" Then KOLOPORIZAMEN = KOLOPORIZAMEN + 1
                                            If Atrib(19).TextString = "2" Then KOLOPORIVStrusi = KOLOPORIVStrusi + 1
                                            If Atrib(19).TextString = "3" Then KOLOPORIZamPOMUSHAB = KOLOPORIZamPOMUSHAB + 1
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' Branch-line rows add to branch length unless they are "2.
                                    ' Только опора", and branch-point rows on a branch line are
                                    ' counted as branches.
                                    If DataGridView10(7, j).Value = "Ответвительная линия" Then
                                        If DataGridView10(6, j).Value <> "2. Только опора" Then LENGHTOTAV = LENGHTOTAV + Dlina(0).value
                                    End If

                                    If DataGridView10(6, j).Value = "3. Ответвление" Or DataGridView10(6, j).Value = "6. Ответвление (без выноски провода)" Then
                                        If DataGridView10(7, j).Value = "Ответвительная линия" Then KOLSLOJDOP2 = KOLSLOJDOP2 + 1
                                    End If

                                    ' LINNAID records that at least one row of this line passed
                                    ' the filter, and each such row widens the bounding box.
                                    LINNAID = 1
                                    If Coord(0) > xmax Then xmax = Coord(0)
                                    If Coord(0) < xmin Then xmin = Coord(0)
                                    If Coord(1) > ymax Then ymax = Coord(1)
                                    If Coord(1) < ymin Then ymin = Coord(1)
                                End If
                            Next
                        End If

                        ' A line with no included rows is reported but does not stop the others.
                        ' When all included points coincide, a 60-unit square around them is used
                        ' so the zoom has an area: a lone support at (100, 200) gives (70, 170) to
                        ' (130, 230).
                        If LINNAID = 0 Then
                            MsgBox("НЕ обнаружена линия: " + MASSLIN(NL), 64 + 4096, "Сообщение")
                        Else
                            STROKAOPR = 1
                            If xmax <> xmin Or ymax <> ymin Then
                                Stretching(0) = xmin
                                Stretching(1) = ymin
                                Stretching2(0) = xmax
                                Stretching2(1) = ymax
                            Else
                                Stretching(0) = xmin - 30
                                Stretching(1) = ymin - 30
                                Stretching2(0) = Stretching(0) + 60
                                Stretching2(1) = Stretching(1) + 60
                            End If
                        End If
2:
                        ' Label 2 also ends the skipped-line path. In selection mode, or with
                        ' several lines, the grid is emptied and OKOF reset so the next line fills
                        ' it again; a single line outside selection mode keeps its rows.
                        If RadioButton4.Checked Or MASSLIN.Length > 1 Then
                            DataGridView10.RowCount = 0
                            OKOF = 0
                        End If
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    Next
                End If

                ' STROKAOPR is 1 once any line had rows. Lengths are divided by MASHTAB, so 1234
                ' drawing units at divisor 5 show as 246.8. The support breakdown is written only
                ' when at least one type was tallied, and zero counters are left out.
                If STROKAOPR = 1 Then
                    TextBox9.Text = Format(LENGHTRASSA / MASHTAB, "0.0")
                    If KOLSLOJDOP <> 0 Then
                        RichTextBox2.Text = "Общее количество опор - " & KOLOPORIZMEN & " шт." & vbCr
                        If KOLOPORIVID <> 0 Then RichTextBox2.Text = RichTextBox2.Text & "в т.ч. новых - " & KOLOPORIVID & " шт." & vbCr
                        If KOLOPORIZAMEN <> 0 Then RichTextBox2.Text = RichTextBox2.Text & "в т.ч. существующих - " & KOLOPORIZAMEN & " шт." & vbCr
                        If KOLOPORIVStrusi <> 0 Then RichTextBox2.Text = RichTextBox2.Text & "в т.ч. демонтируемых - " & KOLOPORIVStrusi & " шт." & vbCr
                        If KOLOPORIZamPOMUSHAB <> 0 Then RichTextBox2.Text = RichTextBox2.Text & "в т.ч. заменённых - " & KOLOPORIZamPOMUSHAB & " шт." & vbCr
                        ' Only the first KOLSLOJDOP slots of MASSIVSLOJ are filled, so the loop
                        ' stops there.
                        For i3 As Integer = 0 To KOLSLOJDOP - 1
                            RichTextBox2.Text = RichTextBox2.Text & MASSIVSLOJ(i3, 0) & " - " & MASSIVSLOJ(i3, 1) & " шт." & vbCr
                        Next
                    End If

                    ' The branch section appears only when branch points were counted, and its
                    ' length line also needs a nonzero branch length.
                    If KOLSLOJDOP2 <> 0 Then
                        RichTextBox2.Text = RichTextBox2.Text & "Количество ответвлений - " & KOLSLOJDOP2 & " шт." & vbCr
                        If LENGHTOTAV <> 0 Then RichTextBox2.Text = RichTextBox2.Text & "Длина ответвлений - " & Format(LENGHTOTAV / MASHTAB, "0.0") & " м" & vbCr
                    End If

                    Try
                        ' ZoomWindow takes the two corner arrays, whose third elements stay 0; a
                        ' zoom failure does not hide the results.
                        Activdoc.Application.ZoomWindow(Stretching, Stretching2)
                    Catch ex As Exception
                    End Try

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    MsgBox("Команда выполнена УСПЕШНО!!!", 64 + 4096, "Сообщение")
                Else
                    ' No line produced rows, so both outputs are left blank.
                    TextBox9.Text = ""
                    RichTextBox2.Text = ""
                End If
            Catch ex As Exception
            End Try
        End If

1:
        ' Label 1 is reached on every path, including early exits. It shows the toolbar buttons
        ' hidden while OKOF was set and resets the progress bar.
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
