' Builds a pole schedule in a Word document from pole blocks in the active CAD drawing, after
' attaching to a running AutoCAD, NanoCAD or BricsCAD instance through its COM ProgID. A chain of
' checks runs first; any failure, refusal or cancel jumps to the label ter, which restores the
' toolbar and progress bar. For each line name in Namelinii, the rows of DataGridView10 are folded
' into the shared table rw: new poles are grouped by type, and braced existing poles are first
' gathered in arrkit2 and then appended under their own heading. The reference grids of
' Первоначальная_База supply names, insulators and concrete-element values. Last, rw is written
' into the first table of a Word template and saved under a name the user picks.
Imports System.Data.SqlClient
Imports TELREVAN.My.Resources
Imports System.Management
Imports System.Data.SqlServerCe
Imports System
Imports System.IO
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every early exit uses GoTo ter instead of Exit Sub, so the toolbar buttons and progress bar
    ''' are reset on every path, including paths where they were never changed.
    ''' </summary>
    Private Sub ToolStripMenuItem86_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem86.Click
        ' When MOZHNO99 is 1 the handler does nothing except the cleanup at ter.
        If Первоначальная.MOZHNO99 = 1 Then GoTo ter
        Dim Result As MsgBoxResult
        Dim Message As String
        Dim MessageBoxButtons As MsgBoxStyle
        Dim Title As String
        Dim Style As MsgBoxStyle

        ' GetActiveObject only attaches to an instance that is already running, so the catch means
        ' no such instance exists. Activdoc is bound here to the drawing that all later
        ' custom-property and selection calls use.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End Try
            Try
                ' A busy CAD instance stops the run. If the state query itself throws, the error
                ' is ignored and the run goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ter
                End If
            Catch ex As Exception

            End Try
        End If
        ' The NanoCAD branch queries GetState, while the AutoCAD and BricsCAD branches query
        ' GetAcadState. Otherwise the three blocks are the same.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ter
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
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ter
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' While the Линии form is open, the user has to confirm a line in it before a schedule
            ' can be built.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End If
        Catch ex As Exception
        End Try

        Try
            ' In single-line mode (linii = 0), a line name must be chosen in ComboBox6.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End If
            ' A pole range (RadioButton2) is only accepted in single-line mode, because the range
            ' parsing below runs only when linii is 0.
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label means the drawing bound to Activdoc is no longer the one named in
            ' ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ter
            End If
        Catch ex As Exception
        End Try

        ' The run stops only when both range boxes are empty. With one box filled, the missing end
        ' becomes open, as shown below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo ter
        End If

        Message = "Вы уверены, что хотите создать Ведомость опор в Word???"
        MessageBoxButtons = MsgBoxStyle.YesNoCancel
        Title = "Сообщение"
        ' MessageBoxButtons still holds YesNoCancel here and is used again later for the
        ' duplicate-pole question.
        Style = MessageBoxButtons + MsgBoxStyle.Question + TopMostMsg
        Result = MsgBox(Message, Style, Title)

        ' Only Yes lets the run continue. Abort and Ignore cannot come from a YesNoCancel box, so
        ' listing them changes nothing.
        If Result = vbNo Or Result = vbCancel Or Result = vbAbort Or Result = vbIgnore Then
            GoTo ter

        End If
        Dim udap As String
        ' MASHMOZHNO is 1 only while the two drawing properties are read into ComboBox14 and
        ' TextBox16, and it goes back to 0 right after.
        MASHMOZHNO = 1
        Try
            udap = ""
            ' The stored scale text is put into ComboBox14, and the selected index that results
            ' picks MASHTAB. For example, index 2 gives 2.0. Text that matches no item leaves
            ' SelectedIndex at -1, so MASHTAB keeps its previous value.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", udap)
            ComboBox14.Text = udap
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10.0
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5.0
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2.0
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1.0
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ex As Exception
            ' If reading the property throws, the property is created from the current ComboBox14
            ' text, so the drawing has it on the next run.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try
        Try
            Dim udap2 As String
            udap2 = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", udap2)
            ' The drawing stores the coefficient with a decimal point, and the text box shows a
            ' comma. For example, "1.5" is shown as "1,5", and the reverse conversion is applied
            ' when the property is created.
            TextBox16.Text = udap2.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0
        Dim uchastok As Integer
        Dim nachalo As Integer
        Dim konec As Integer
        uchastok = 0
        nachalo = 0
        konec = 0
        Try
            ' The pole-number range filter is used only for a single line with RadioButton2
            ' checked. In every other case uchastok stays 0 and all rows pass.
            If RadioButton2.Checked = True And linii = 0 Then
                uchastok = 1
                Dim nomer As String = ""
                If TextBox7.Text = "" Then
                    nachalo = 0
                Else
                    nomer = TextBox7.Text
                    ' Each run of digits in the text becomes one element, and the elements are
                    ' weighted by position. "12" gives 1200000, "12/3" gives 1200003, and "12/3/4"
                    ' gives 1200000 + 3000 + 4 = 1203004. With more than three numbers, nachalo
                    ' stays 0.
                    Dim listOfNumerals As String() = (From M As Match In Regex.Matches(nomer, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If listOfNumerals.Length = 1 Then nachalo = CDbl(listOfNumerals(0)) * 100000
                    If listOfNumerals.Length = 2 Then nachalo = CDbl(listOfNumerals(0)) * 100000 + CDbl(listOfNumerals(1))
                    If listOfNumerals.Length = 3 Then nachalo = CDbl(listOfNumerals(0)) * 100000 + CDbl(listOfNumerals(1)) * 1000 + CDbl(listOfNumerals(2))
                End If

                If TextBox8.Text = "" Then
                    ' An empty end box sets konec to 100000000, so the range has no upper limit.
                    ' The end number uses the same weighting as the start number.
                    konec = 100000000
                Else
                    nomer = TextBox8.Text
                    Dim listOfNumerals As String() = (From M As Match In Regex.Matches(nomer, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If listOfNumerals.Length = 1 Then konec = CDbl(listOfNumerals(0)) * 100000
                    If listOfNumerals.Length = 2 Then konec = CDbl(listOfNumerals(0)) * 100000 + CDbl(listOfNumerals(1))
                    If listOfNumerals.Length = 3 Then konec = CDbl(listOfNumerals(0)) * 100000 + CDbl(listOfNumerals(1)) * 1000 + CDbl(listOfNumerals(2))
                End If
            End If
        Catch ex As Exception

        End Try
        Dim estLinii As Integer
        Dim stroka As String

        estLinii = 0
        stroka = ""

        Dim koord1(2) As Double
        Dim koord2(2) As Double
        Dim minX As Double
        Dim maxX As Double
        Dim minY As Double
        Dim maxY As Double
        Dim ent As Object
        minX = 1000000000.0
        maxX = -100000000.0
        minY = 1000000000.0
        maxY = -100000000.0
        ent = Nothing
        ' In selection mode (RadioButton4), the user picks the pole blocks on screen instead of
        ' taking a whole line.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any existing selection in NanoCAD before the on-screen pick.
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception
                End Try
            End If

            Try
                Dim thatProcess As New Process
                ' The CAD window is found by process name so it can be brought to the front for
                ' picking. NanoCAD is tried under two process names. If no process is found, the
                ' index throws and the step is skipped.
                If progIDstr = "AutoCAD.Application" Then thatProcess = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        thatProcess = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        thatProcess = Process.GetProcessesByName("nano")(0)
                    End Try

                End If
                If progIDstr = "BricscadApp.AcadApplication" Then thatProcess = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(thatProcess.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try
            Dim group As Object = Nothing
            Dim groups
            Dim dxfCode As Short()
            Dim dxfValue As Object()
            Try
                groups = Activdoc.SelectionSets
                ' Adding a selection set whose name already exists fails, so an old "Dorlalin" set
                ' is deleted first.
                For Each ent In groups
                    If ent.Name = "Dorlalin" Then
                        ent.Delete()
                        Exit For
                    End If
                Next
                dxfCode = New Short(0) {}
                dxfValue = New Object(0) {}
                ' The filter uses DXF group code 0 (entity type) with the value "insert", so only
                ' block references can be picked.
                dxfCode(0) = 0
                dxfValue(0) = "insert"
                ent = Activdoc.SelectionSets.Add("Dorlalin")
                ent.SelectOnScreen(dxfCode, dxfValue)
                ' Picking nothing, or any error while picking, ends the run. After this, ent holds
                ' the selection set, which is passed to MASSIVVIBPAM.
                If ent.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo ter
                End If
            Catch ex As Exception
                GoTo ter
            End Try
        End If

        ' Each rw row is one output entry, and column 0 is never used. Columns: 1 pole numbers
        ' joined by ", ", 2 name or line title, 3 reference value, 4 type key from column
        ' DISTANCE, 5 column 8 value, 6 count, 7 line name, 8 and 9 parts of the designation,
        ' DISTANCE the concrete-element value, 11 and 12 insulator names and quantities.
        Dim rw(10000, 12) As String
        ' celi2 is the number of rw rows filled so far, across all lines. It is also the index of
        ' the next free row.
        Dim celi2 As Integer = 0

        Try 'выполнение
            If Namelinii <> "" Then
                Dim razdelenieLinii() As String
                ' Several line names are joined with "^". An empty Namelinii skips the whole loop,
                ' so estLinii stays 0 and no document is produced.
                razdelenieLinii = Namelinii.Split("^")
                For razdelenieLiniiStep As Integer = 0 To razdelenieLinii.Length - 1
                    Dim liniaNaidena As Integer
                    Dim odinakovye As String
                    liniaNaidena = 0
                    odinakovye = ""
                    Dim celi8 As Integer
                    celi8 = 0
                    Try
                        ' When OKOF is 0, the data for this line is requested through MASSIVVIBPAM
                        ' (with the selection) or MASSIVPAM, and OKOF becomes 1. When OKOF is
                        ' already 1, DataGridView10 is used as it is, and only the progress bar
                        ' and toolbar are prepared.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(razdelenieLinii(razdelenieLiniiStep), ent)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(razdelenieLinii(razdelenieLiniiStep))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' The toolbar buttons hidden here are shown again at ter.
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
                    Dim tik As Integer
                    Try
                        ' Each pole number in column 3 that occurs again further down is added
                        ' once to odinakovye, wrapped in spaces. Each later row is checked, so the
                        ' cost grows with the square of the row count.
                        For ria = 0 To DataGridView10.RowCount - 2
                            If odinakovye.Contains(" " + DataGridView10.Item(3, ria).Value + " ") = False Then
                                For ria2 = ria + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, ria).Value = DataGridView10.Item(3, ria2).Value Then
                                        odinakovye = odinakovye + " " + DataGridView10.Item(3, ria).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If odinakovye <> "" Then
                            odinakovye = "На трассе: " + razdelenieLinii(razdelenieLiniiStep) + "-одинаковые опоры №:" + odinakovye
                            Message = odinakovye + Chr(13) + "Продолжить???"
                            Title = "Сообщение"
                            Style = MessageBoxButtons + MsgBoxStyle.Question + TopMostMsg
                            Result = MsgBox(Message, Style, Title)

                            ' Declining skips to perehod, which leaves this line out of the
                            ' schedule but still moves on to the next line.
                            If Result = vbNo Or Result = vbCancel Or Result = vbAbort Or Result = vbIgnore Then
                                GoTo perehod
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' arrkit2 collects braced existing poles for the current line only. Its rows
                    ' are moved into rw after the line's new poles.
                    Dim arrkit2(10000, 12) As String 'массив
                    Dim celi3 As Integer
                    celi3 = 0
                    If DataGridView10.RowCount <> 0 Then
                        For tik = 0 To DataGridView10.RowCount - 1
                            ' Each row advances the bar by two steps. The value never goes past
                            ' Maximum, which is the row count.
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()
                            Dim vUchastke As Integer
                            vUchastke = 0
                            ' Rows marked "-//-" in column 3 are always outside a range. Other
                            ' rows pass when column 38 lies between nachalo and konec, ends
                            ' included.
                            If uchastok = 1 Then
                                If DataGridView10.Item(3, tik).Value <> "-//-" Then
                                    If nachalo <= DataGridView10.Item(38, tik).Value And konec >= DataGridView10.Item(38, tik).Value Then
                                        vUchastke = 1
                                    End If
                                End If
                            Else
                                vUchastke = 1
                            End If
                            If vUchastke = 1 Then
                                Dim val2
                                val2 = Nothing
                                val2 = DataGridView10.Item(1, tik).Value
                                Dim obj
                                obj = DataGridView10.Item(17, tik).Value
                                ' The first row of a line that passes the filter writes a heading
                                ' entry. Its column 4 is empty, which is how the Word output loop
                                ' recognises a heading.
                                If liniaNaidena = 0 Then
                                    rw(celi2, 1) = ""
                                    rw(celi2, 2) = razdelenieLinii(razdelenieLiniiStep)
                                    rw(celi2, 3) = DataGridView10.Item(8, tik).Value
                                    rw(celi2, 4) = ""
                                    rw(celi2, 5) = ""
                                    rw(celi2, 6) = ""
                                    rw(celi2, 7) = ""
                                    rw(celi2, 8) = ""
                                    celi2 += 1
                                End If
                                ' Attribute 19 picks the path. "1" adds the pole to the brace list
                                ' in arrkit2, and "0" or empty counts it as a new pole. Any other
                                ' value is skipped, but the line still counts as found.
                                If obj(19).TextString = "1" Then

                                    Try
                                        Dim ugl As Integer = 0
                                        Dim myCity2 As Integer = 0
                                        Dim myCity As String = ""
                                        ' The designation in attribute 7 is split on "*". Parts 0
                                        ' and 1 form the brace key, and part 2 is the number of
                                        ' braces.
                                        If obj(7).TextString.ToString <> "" And obj(7).TextString.ToString <> "0" Then
                                            Dim pok As String = obj(7).TextString.ToString
                                            Dim kfk As String() = pok.Split("*"c)
                                            ' With only two parts the count kfk(2) stays 0. kfk(2)
                                            ' must be a whole number because it goes into an
                                            ' Integer.
                                            If kfk.Length >= 2 Then
                                                If kfk.Length >= 3 Then myCity2 = kfk(2)
                                                myCity = kfk(0) + " " + kfk(1)
                                            End If
                                        End If

                                        ' Braced poles with the same key and the same brace count
                                        ' share one entry. Their numbers are joined, and the count
                                        ' goes up by one.
                                        For sfsa = 0 To celi3 - 1
                                            If (arrkit2(sfsa, 9) = myCity2 And arrkit2(sfsa, 2) = myCity) Then 'проверка есть-ли такой уже одинаковый подкос
                                                arrkit2(sfsa, 1) = arrkit2(sfsa, 1) + ", " + DataGridView10.Item(3, tik).Value
                                                arrkit2(sfsa, 6) = arrkit2(sfsa, 6) + 1
                                                ugl = 1
                                                Exit For
                                            End If
                                        Next
                                        If ugl = 0 Then
                                            arrkit2(celi3, 1) = DataGridView10.Item(3, tik).Value
                                            arrkit2(celi3, 7) = razdelenieLinii(razdelenieLiniiStep)
                                            arrkit2(celi3, 6) = "1"
                                            arrkit2(celi3, 2) = myCity
                                            arrkit2(celi3, 9) = myCity2
                                            arrkit2(celi3, 4) = DataGridView10.Item(DISTANCE, tik).Value
                                            For zapisss2a = 0 To TELREVAN.Первоначальная_База.DataGridView4.Rows.Count - 1
                                                ' Here the key is matched against DataGridView4
                                                ' columns 1 and 11 joined with a space. Column 4 is
                                                ' kept only for rows whose DISTANCE column reads
                                                ' "Железобетонные элементы".
                                                If TELREVAN.Первоначальная_База.DataGridView4.Item(1, zapisss2a).Value + " " + TELREVAN.Первоначальная_База.DataGridView4.Item(11, zapisss2a).Value = myCity Then
                                                    arrkit2(celi3, 8) = TELREVAN.Первоначальная_База.DataGridView4.Item(1, zapisss2a).Value
                                                    If TELREVAN.Первоначальная_База.DataGridView4.Item(DISTANCE, zapisss2a).Value = "Железобетонные элементы" Then
                                                        arrkit2(celi3, DISTANCE) = TELREVAN.Первоначальная_База.DataGridView4.Item(4, zapisss2a).Value
                                                    Else
                                                        arrkit2(celi3, DISTANCE) = ""
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            celi3 += 1
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                                If obj(19).TextString = "0" Or obj(19).TextString = "" Then
                                    ' Rows of the two branch types in column 6 are left out of the
                                    ' new-pole entries.
                                    If DataGridView10.Item(6, tik).Value <> "3. Ответвление" And DataGridView10.Item(6, tik).Value <> "6. Ответвление (без выноски провода)" Then
                                        Dim naiden As Integer
                                        naiden = 0
                                        For iw = 0 To celi2 - 1
                                            ' New poles are grouped when the type key, the line
                                            ' and the column 8 value all match. Brace and heading
                                            ' entries keep column 7 empty, so they never match
                                            ' here.
                                            If rw(iw, 4) = DataGridView10.Item(DISTANCE, tik).Value And rw(iw, 7) = razdelenieLinii(razdelenieLiniiStep) And rw(iw, 5) = DataGridView10.Item(8, tik).Value Then
                                                rw(iw, 1) = rw(iw, 1) + ", " + DataGridView10.Item(3, tik).Value
                                                ' The count is stored as text. Adding 1.0 turns it
                                                ' into a number and back, so "2" becomes "3".
                                                rw(iw, 6) = rw(iw, 6) + 1.0
                                                naiden = 1
                                                Exit For
                                            End If
                                        Next
                                        If naiden = 0 Then
                                            rw(celi2, 1) = DataGridView10.Item(3, tik).Value
                                            rw(celi2, 7) = razdelenieLinii(razdelenieLiniiStep)
                                            rw(celi2, 4) = DataGridView10.Item(DISTANCE, tik).Value
                                            rw(celi2, 6) = "1"
                                            Try
                                                rw(celi2, 5) = DataGridView10.Item(8, tik).Value
                                            Catch
                                            End Try

                                            Try
                                                ' The type key is looked up in DataGridView3 column
                                                ' 1 to fill the name (column 2) and the reference
                                                ' value (column 20). If nothing matches, both stay
                                                ' empty.
                                                For q = 0 To TELREVAN.Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    If TELREVAN.Первоначальная_База.DataGridView3.Item(1, q).Value = DataGridView10.Item(DISTANCE, tik).Value Then
                                                        rw(celi2, 2) = TELREVAN.Первоначальная_База.DataGridView3.Item(2, q).Value
                                                        rw(celi2, 3) = TELREVAN.Первоначальная_База.DataGridView3.Item(20, q).Value
                                                        Exit For
                                                    End If
                                                Next
                                            Catch
                                            End Try

                                            Try
                                                Try
                                                    If obj(7).TextString.ToString <> "" And obj(7).TextString.ToString <> "0" Then
                                                        Dim obozn As String
                                                        obozn = obj(7).TextString.ToString
                                                        Dim kfk As String() = obozn.Split("*"c)
                                                        Dim fsa As Integer

                                                        Try
                                                            ' From part 4 on, the designation holds groups of
                                                            ' three: a material key, its quantity and a third
                                                            ' part that is not read. For "A*B*2*x*I1*4*y*I2*6",
                                                            ' parts 4 and 7 are the keys and parts 5 and 8 the
                                                            ' quantities. Only keys whose DataGridView2
                                                            ' description contains "изолятор" next to a space
                                                            ' are kept, joined with "/".
                                                            For fsa = 4 To kfk.Length - 1 Step 3
                                                                For sorr = 0 To TELREVAN.Первоначальная_База.DataGridView2.Rows.Count - 1
                                                                    If TELREVAN.Первоначальная_База.DataGridView2.Item(1, sorr).Value + " " + TELREVAN.Первоначальная_База.DataGridView2.Item(DISTANCE, sorr).Value = kfk(fsa) Then
                                                                        If TELREVAN.Первоначальная_База.DataGridView2.Item(2, sorr).Value.ToString.ToLower.Contains(" изолятор") Or TELREVAN.Первоначальная_База.DataGridView2.Item(2, sorr).Value.ToString.ToLower.Contains("изолятор ") Then
                                                                            If rw(celi2, 11) = "" Then
                                                                                rw(celi2, 11) = TELREVAN.Первоначальная_База.DataGridView2.Item(1, sorr).Value
                                                                                rw(celi2, 12) = kfk(fsa + 1)
                                                                            Else
                                                                                rw(celi2, 11) = rw(celi2, 11) + "/" + TELREVAN.Первоначальная_База.DataGridView2.Item(1, sorr).Value
                                                                                rw(celi2, 12) = rw(celi2, 12) + "/" + kfk(fsa + 1)
                                                                            End If
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        ' rw columns 8 and 9 get designation parts 0 and 2.
                                                        ' A designation with only two parts throws here, and
                                                        ' the catch below leaves columns 8, 9 and DISTANCE
                                                        ' empty.
                                                        rw(celi2, 8) = kfk(0)
                                                        rw(celi2, 9) = kfk(2)
                                                        For kii = 0 To TELREVAN.Первоначальная_База.DataGridView4.Rows.Count - 1
                                                            ' Unlike the brace path, this lookup joins
                                                            ' DataGridView4 columns 1 and 11 with no space and
                                                            ' compares them with parts 0 and 1 joined the same
                                                            ' way.
                                                            If TELREVAN.Первоначальная_База.DataGridView4.Item(1, kii).Value + TELREVAN.Первоначальная_База.DataGridView4.Item(11, kii).Value = kfk(0) + kfk(1) Then
                                                                If TELREVAN.Первоначальная_База.DataGridView4.Item(DISTANCE, kii).Value = "Железобетонные элементы" Then
                                                                    rw(celi2, DISTANCE) = TELREVAN.Первоначальная_База.DataGridView4.Item(4, kii).Value
                                                                Else
                                                                    rw(celi2, DISTANCE) = ""
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Catch
                                                End Try
                                            Catch
                                            End Try
                                            celi2 = celi2 + 1
                                        End If
                                    End If
                                End If
                                ' A line counts as found as soon as any row passes the range
                                ' filter, even if it adds no entry.
                                liniaNaidena = 1
                            End If
                        Next
                    End If
                    ' No qualifying row means no heading was written for this name. The user is
                    ' told, and the line is skipped.
                    If liniaNaidena = 0 Then
                        MsgBox("НЕ обнаружена линия: " + razdelenieLinii(razdelenieLiniiStep), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        GoTo perehod
                    End If
                    estLinii = 1
                    ' Brace entries follow the line's new poles under a "Дооборудование
                    ' существующих опор" label row. Columns 3, 11 and 12 show "-", and column 9
                    ' holds the brace count that picks the one-brace or two-brace wording.
                    If celi3 <> 0 Then
                        For qas = 0 To celi3 - 1
                            If qas = 0 Then
                                rw(celi2, 1) = "Дооборудование существующих опор"
                                celi2 += 1
                            End If
                            rw(celi2, 1) = arrkit2(qas, 1)
                            rw(celi2, 2) = ""
                            If arrkit2(qas, 9) = "1" Then rw(celi2, 2) = "Установка одного подкоса"
                            If arrkit2(qas, 9) = "2" Then rw(celi2, 2) = "Установка двух подкосов"
                            rw(celi2, 3) = "-"
                            rw(celi2, 4) = arrkit2(qas, 4)
                            rw(celi2, 5) = ""
                            rw(celi2, 6) = arrkit2(qas, 6)
                            rw(celi2, 7) = ""
                            rw(celi2, 8) = arrkit2(qas, 8)
                            rw(celi2, 9) = arrkit2(qas, 9)
                            rw(celi2, DISTANCE) = arrkit2(qas, DISTANCE)
                            rw(celi2, 11) = "-"
                            rw(celi2, 12) = "-"
                            celi2 += 1
                        Next
                    End If

perehod:
                    ' In selection mode, or with several lines, the grid is cleared and OKOF is
                    ' reset, so the next line's data is requested again. With one line in
                    ' whole-line mode, the grid and OKOF = 1 are kept for the next run.
                    If RadioButton4.Checked = True Or razdelenieLinii.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            Dim ds As Object = New Object()
            Try
                ' A document is made only if at least one line was found and at least one rw entry
                ' exists.
                If celi2 > 0 And estLinii = 1 Then
                    Dim TabOb As Object = New Object()
                    Dim Doc As Object = New Object()
                    Dim j9 As Integer = 0
                    Try
                        ' The template is looked for first under put, then in the Файлы folder
                        ' next to the executable.
                        If (System.IO.File.Exists(put + "Ведомость опор №3.docx")) Then
                            Try
                                ' A running Word is reused when there is one. Otherwise a new one
                                ' is started, and j9 = 1 records this so a cancel quits only an
                                ' instance this code started.
                                ds = GetObject(, "Word.Application")
                            Catch objError As System.Exception
                                ds = CreateObject("Word.Application")
                                j9 = 1
                            End Try
                            Doc = ds.Documents.Open(put + "Ведомость опор №3.docx")
                        Else
                            If (System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор №3.docx")) Then
                                Try
                                    ds = GetObject(, "Word.Application")
                                Catch objError As System.Exception
                                    ds = CreateObject("Word.Application")
                                    j9 = 1
                                End Try
                                Doc = ds.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор №3.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo ter
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo ter
                    End Try
                    ' Word stays hidden while the table is filled and is shown again after saving
                    ' or cancelling, or when filling or saving fails.
                    ds.Visible = False
                    SaveFileDialog1.FileName = "Ведомость опор"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    ' Cancelling the save dialog closes the template unsaved and builds nothing.
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Try
                            ' thread1 runs StartForm while the table is filled. It is stopped
                            ' after saving, and again at ter.
                            thread1 = New System.Threading.Thread(AddressOf Me.StartForm)
                            thread1.Start()
                        Catch ex As System.Exception
                        End Try
                        Dim x7 As Integer = 3
                        TabOb = Doc.Tables(1)
                        Try
                            TabOb = Doc.Tables(1)
                            ' The upper bound is fixed at the starting row count, and j is set
                            ' back to 1 each time, so row 1 is deleted over and over. Any error
                            ' stops the deletion without a message.
                            For j = 1 To TabOb.Rows.Count() Step 1
                                TabOb.Rows.Item(j).Delete()
                                j = 1
                            Next j
                        Catch expn As Exception
                        End Try
                        Dim x9 As Integer = 1
                        ' rw entry x6 goes into table row x6 + 1, and a row is added after every
                        ' entry except the last.
                        For x6 = 0 To celi2 - 1
                            ' Headings and the brace label fill only cell 1. Headings get a
                            ' running number, and the brace label also moves that number on. For
                            ' example, line A is "1. A", its brace label uses up 2, and line B
                            ' becomes "3. B".
                            If rw(x6, 4) = "" Or rw(x6, 4) = Nothing Or rw(x6, 1) = "Дооборудование существующих опор" Then
                                If rw(x6, 1) = "Дооборудование существующих опор" Then
                                    TabOb.Cell(x6 + 1, 1).Range.Text = rw(x6, 1)
                                    x9 = x9 + 1
                                Else
                                    TabOb.Cell(x6 + 1, 1).Range.Text = CStr(x9) + ". " + rw(x6, 2)
                                    x9 = x9 + 1
                                End If
                            Else
                                TabOb.Cell(x6 + 1, 1).Range.Text = rw(x6, 1)
                                TabOb.Cell(x6 + 1, 2).Range.Text = rw(x6, 2)
                                TabOb.Cell(x6 + 1, 3).Range.Text = rw(x6, 4)
                                TabOb.Cell(x6 + 1, 4).Range.Text = "шт."
                                TabOb.Cell(x6 + 1, 5).Range.Text = rw(x6, 6)
                                TabOb.Cell(x6 + 1, 6).Range.Text = rw(x6, 3)
                                TabOb.Cell(x6 + 1, 7).Range.Text = rw(x6, 8)
                                TabOb.Cell(x6 + 1, 8).Range.Text = rw(x6, 9)
                                ' Both rw(x6, 9) and rw(x6, DISTANCE) must convert with CDbl. For
                                ' example, "2" and "1.5" give 3. If either is empty, "0" is written.
                                TabOb.Cell(x6 + 1, 9).Range.Text = If(rw(x6, 9) <> "" And rw(x6, DISTANCE) <> "", CStr(CDbl(rw(x6, 9)) * CDbl(rw(x6, DISTANCE))), "0")
                                TabOb.Cell(x6 + 1, DISTANCE).Range.Text = rw(x6, 11)
                                TabOb.Cell(x6 + 1, 11).Range.Text = rw(x6, 12)
                            End If
                            If x6 <> celi2 - 1 Then
                                TabOb.Rows.Add()
                            End If
                        Next
                        Try
                            For q = 1 To TabOb.Rows.Count()
                                ' An empty Word cell reads as Chr(13) + Chr(7), the end-of-cell
                                ' mark. Rows whose third cell is empty are the heading rows, and
                                ' merging cells 1 to 11 gives them a full-width heading.
                                If TabOb.Cell(q, 3).Range.Text = Chr(13) + Chr(7) Or TabOb.Cell(q, 3).Range.Text = "" Then
                                    Dim auf76 As Object = TabOb.Cell(q, 1)
                                    auf76.Merge(TabOb.Cell(q, 11))
                                End If
                            Next q
                        Catch ex As System.Exception
                        End Try
                        Try
                            ' A failed save shows Word again and ends the run. The document stays
                            ' open and unsaved.
                            Doc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            ds.Visible = True
                            MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo ter
                        End Try
                        Doc.Activate()
                        ds.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As System.Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' Word is shown again before a possible Quit, so a reused instance does
                        ' not stay hidden.
                        Doc.Close()
                        ds.Visible = True
                        If j9 = 1 Then
                            ds.Quit()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' ds still holds a plain Object if Word was never reached. An error raised here is
                ' absorbed by the outer handler.
                ds.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch ex As Exception
        End Try
' Every path ends here. It stops thread1 if it is running, shows the toolbar items again, and
' hides and zeroes the progress bar.
ter:
        Try
            thread1.Abort()
        Catch ex As System.Exception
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
