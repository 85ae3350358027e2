' Computes cable route figures for one or more named lines and writes them as a text report into
' RichTextBox2. The handler first checks the CAD session, the line choice and the range inputs,
' then asks for confirmation. For each name in Namelinii it may call MASSIVtab or MASSIVVIBtab
' (when RadioButton4 asks for an on-screen selection) and then reads the rows of DataGridView2.
' From those rows it checks for repeated support numbers, works out a point or sleeve range, and
' sums lengths and counts. OKOF is shared state: 0 means the grid must be loaded for the current
' line, and 1 means the rows already present are reused. Every exit, including early validation
' failures, jumps to Finish, which restores the toolstrip and resets the progress bar.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The outcome depends on four radio buttons. RadioButton1 takes the whole line, RadioButton2 a
    ''' range of point numbers, RadioButton3 a range between two sleeves, and RadioButton4 an
    ''' on-screen selection. ComboBox3, when an item above index 0 is selected, limits the rows and
    ''' values to the entries tagged with its text.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem10.Click
        ' rangeMode 1 turns on the startNum/endNum row filter in the counting loop. The bounds are
        ' compared with grid column 3, and a row is taken when startNum <= value < endNum.
        Dim rangeMode, startNum, endNum As Integer
        Dim msgText, msgTitle As String
        Dim msgStyle As MsgBoxStyle
        Dim msgResult As MsgBoxResult
        Dim selSet, selSets As Object
        Dim report As String
        Dim found As Integer

        ' The running-instance and busy checks are made only for AutoCAD. For other CAD programs,
        ' AcadApp and Activdoc are used as they already stand.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no instance is registered under the ProgID, so the
                ' Catch below reports that AutoCAD is not running.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try
            Try
                ' A non-quiescent state means a command is active, so the handler stops. Any
                ' exception from the state query is ignored and processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            If My.Forms.Линии.Visible Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try
        Try
            ' In VB, And binds tighter than Or, so this reads as (empty text And linii = 0) Or the
            ' text is the processing placeholder. An empty combo box is therefore accepted when
            ' linii is not 0.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label is treated as a sign that the active drawing is no longer the one
            ' the data was read from.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try

        ' Point mode needs both numbers. Sleeve mode accepts either one, and an empty side later
        ' means an open bound.
        If RadioButton2.Checked And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        ElseIf RadioButton3.Checked And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        Else
            rangeMode = 0
            startNum = 0
            endNum = 0
            'диапазон по номерам точек
            Try
                ' Point numbers are turned into bounds only when linii is 0. With linii not 0,
                ' rangeMode stays 0 and the whole line is counted even though RadioButton2 is
                ' checked.
                If RadioButton2.Checked And linii = 0 Then
                    rangeMode = 1
                    Dim numText As String = ""
                    If TextBox49.Text = "" Then
                        startNum = 0
                    Else
                        numText = TextBox49.Text
                        ' The pattern's backslash makes "[" literal, so ordinary input splits into
                        ' separate digit runs. For example "12.5" gives "12" and "5", so startNum
                        ' = 12*10000+5 = 120005, and "12" alone gives 120000. Any other number of
                        ' runs leaves startNum at 0.
                        Dim startParts As String() = (From M As Match In Regex.Matches(numText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If startParts.Length = 1 Then startNum = CInt(CDbl(startParts(0)) * 10000)
                        If startParts.Length = 2 Then startNum = CInt(CDbl(startParts(0)) * 10000 + CDbl(startParts(1)))
                    End If
                    If TextBox50.Text = "" Then
                        ' An empty end box means an open upper bound of 100000000.
                        endNum = 100000000
                    Else
                        numText = TextBox50.Text
                        ' End bound with the same encoding as the start. For example "3.7" gives
                        ' 30007.
                        Dim endParts As String() = (From M As Match In Regex.Matches(numText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If endParts.Length = 1 Then endNum = CInt(CDbl(endParts(0)) * 10000)
                        If endParts.Length = 2 Then endNum = CInt(CDbl(endParts(0)) * 10000 + CDbl(endParts(1)))
                    End If
                    ' A start above the end ends the whole command, not just this line. Equal
                    ' bounds pass here but then select nothing, because the row test uses <
                    ' endNum.
                    If startNum > endNum Then
                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End If
                End If
            Catch ex As Exception
            End Try

            msgText = "Вы уверены, что хотите ОПРЕДЕЛИТЬ параметры трассы???"
            msgStyle = MsgBoxStyle.YesNoCancel
            msgTitle = "Сообщение"
            ' 32 is MsgBoxStyle.Question, added to the Yes/No/Cancel buttons and the TopMostMsg
            ' flags.
            msgResult = MsgBox(msgText, msgStyle + 32 + TopMostMsg, msgTitle)
            ' Only Yes lets the calculation go ahead.
            If msgResult = MsgBoxResult.No Or msgResult = MsgBoxResult.Cancel Or msgResult = MsgBoxResult.Abort Or msgResult = MsgBoxResult.Ignore Then GoTo Finish

            selSet = Nothing
            'выбор участка линии в файле
            If RadioButton4.Checked Then
                Try
                    Dim cadProcess As New Process
                    ' GetProcessesByName(...)(0) throws when no such process exists. The empty
                    ' Catch then just skips bringing the CAD window to the front.
                    If progIDstr = "AutoCAD.Application" Then cadProcess = Process.GetProcessesByName("acad")(0)
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            ' For NanoCAD the process name "ncad" is tried first, and "nano" is
                            ' used if that lookup throws.
                            cadProcess = Process.GetProcessesByName("ncad")(0)
                        Catch ex As Exception
                            cadProcess = Process.GetProcessesByName("nano")(0)
                        End Try
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then cadProcess = Process.GetProcessesByName("bricscad")(0)
                    ' The CAD window is brought forward so the user can pick objects after closing
                    ' the prompt below.
                    SetForegroundWindow(cadProcess.MainWindowHandle)
                Catch ex As Exception
                End Try
                Try
                    MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                Catch ex As Exception
                End Try
                Try
                    ' Any existing "CableSel01" set is deleted first, because SelectionSets.Add
                    ' fails if the name is already in use.
                    selSets = Activdoc.SelectionSets
                    For Each selSet In selSets
                        If selSet.Name = "CableSel01" Then
                            selSet.Delete()
                            Exit For
                        End If
                    Next
                    Dim filterType(0) As Short
                    Dim filterData(0) As Object
                    ' DXF group code 0 filters on entity type, and "insert" keeps only block
                    ' references in the on-screen pick.
                    filterType(0) = 0
                    filterData(0) = "insert"
                    selSet = Activdoc.SelectionSets.Add("CableSel01")
                    ' SelectOnScreen blocks until the user finishes picking. The resulting set is
                    ' passed to MASSIVVIBtab for every line name in the loop below.
                    selSet.SelectOnScreen(filterType, filterData)
                    If selSet.Count = 0 Then
                        MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                        ' An empty pick, or any selection error below, ends the command before any
                        ' totals are computed.
                        GoTo Finish
                    End If
                Catch ex As Exception
                    GoTo Finish
                End Try
            End If

            Panel1.Visible = False
            report = ""
            found = 0
            Dim lowerLeft(2) As Double
            Dim upperRight(2) As Double
            ' The extents are declared outside the line loop, so they grow over all processed
            ' lines, not per line.
            Dim minX As Double = 1000000000.0
            Dim maxX As Double = -100000000.0
            Dim minY As Double = 1000000000.0
            Dim maxY As Double = -100000000.0
            Try
                If Namelinii <> "" Then
                    ' Namelinii holds one or more line names separated by "^", and each name is
                    ' processed in turn.
                    Dim lines As String() = Namelinii.Split("^"c)
                    For lineIdx As Integer = 0 To lines.Length - 1
                        ' sameSupports collects column 2 values, each wrapped in spaces, so that
                        ' Contains matches whole entries. For example " 5 " does not match inside
                        ' " 15 ".
                        Dim sameSupports As String = ""
                        Dim lineFound As Integer = 0
                        Dim planLength As Double = 0
                        Dim totalLength As Double = 0
                        Dim closedLength As Double = 0
                        Dim pipeLength As Double = 0
                        Dim transCount As Double = 0
                        Dim joinCount As Double = 0
                        Dim hddCount As Double = 0
                        Dim sleeveCount As Double = 0
                        Try
                            ' With OKOF = 0 the loader runs for this line and OKOF becomes 1. Any
                            ' failure inside the loader is swallowed, so the grid keeps whatever
                            ' rows it holds.
                            If OKOF = 0 Then
                                If RadioButton4.Checked Then
                                    Try
                                        MASSIVVIBtab(lines(lineIdx), selSet)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    Try
                                        MASSIVtab(lines(lineIdx))
                                    Catch ex As Exception
                                    End Try
                                End If
                                OKOF = 1
                            Else
                                ' This branch runs only when the grid was already loaded. Only
                                ' then are the toolstrip items hidden and the progress bar sized
                                ' to the row count.
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Value = 0
                                ToolStripProgressBar1.Step = 1
                                For itemIdx As Integer = 0 To ToolStrip1.Items.Count - 1
                                    ToolStrip1.Items(itemIdx).Visible = False
                                Next
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                            End If
                        Catch ex As Exception
                        End Try
                        'проверка одинаковых номеров опор
                        Try
                            ' This is the repeated-support check. A row is reported when a later
                            ' row has the same column 3 value, and its column 2 label is recorded
                            ' once. The outer loop stops at the second-to-last row because the
                            ' last row has no later row to compare with.
                            For rowIdx As Integer = 0 To DataGridView2.RowCount - 2
                                ' With no tag selected (index 0 or -1), every row takes part in
                                ' the check.
                                If Not ComboBox3.SelectedIndex > 0 Then
                                    If Not sameSupports.Contains(" " + DataGridView2(2, rowIdx).Value + " ") Then
                                        For nextRow As Integer = rowIdx + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2(3, rowIdx).Value = DataGridView2(3, nextRow).Value Then
                                                sameSupports = sameSupports + " " + DataGridView2(2, rowIdx).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Else
                                    ' Column 18 holds "^"-separated entries of the form
                                    ' tag*length*kind. For example "A*12.5*Соед.^B**" gives fields
                                    ' "A", "12.5" and "Соед." for tag A. Only rows with an entry
                                    ' for the selected tag are checked.
                                    Dim parts As String() = DataGridView2(18, rowIdx).Value.ToString().Split("^"c)
                                    For partIdx As Integer = 0 To parts.Length - 1
                                        Dim fields As String() = parts(partIdx).Split("*"c)
                                        If fields(0) = ComboBox3.Text Then
                                            If Not sameSupports.Contains(" " + DataGridView2(2, rowIdx).Value + " ") Then
                                                For nextRow As Integer = rowIdx + 1 To DataGridView2.RowCount - 1
                                                    If DataGridView2(3, rowIdx).Value = DataGridView2(3, nextRow).Value Then
                                                        sameSupports = sameSupports + " " + DataGridView2(2, rowIdx).Value + " "
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                            If sameSupports <> "" Then
                                sameSupports = "На трассе: " & lines(lineIdx) & "-одинаковые опоры №:" & sameSupports
                                msgText = sameSupports & vbCr & "Продолжить???"
                                msgTitle = "Сообщение"
                                ' msgStyle is still YesNoCancel from the first question. Declining
                                ' skips the counting for this line only, and the NextLine code
                                ' still runs.
                                msgResult = MsgBox(msgText, msgStyle + 32 + TopMostMsg, msgTitle)
                                If msgResult = MsgBoxResult.No Or msgResult = MsgBoxResult.Cancel Or msgResult = MsgBoxResult.Abort Or msgResult = MsgBoxResult.Ignore Then GoTo NextLine
                            End If
                        Catch ex As Exception
                        End Try
                        'диапазон по номерам муфт
                        Try
                            ' In sleeve mode the bounds are reset for every line, because each
                            ' line's rows carry their own sleeve positions.
                            If RadioButton3.Checked Then
                                rangeMode = 1
                                endNum = 100000000
                                startNum = 0
                                Dim startFound As Double = 0
                                Dim endFound As Double = 0
                                ' An empty text box counts as already found, so that side keeps
                                ' its open default of 0 or 100000000.
                                If TextBox49.Text = "" Then startFound = 1
                                If TextBox50.Text = "" Then endFound = 1
                                For rowIdx As Integer = 0 To DataGridView2.RowCount - 1
                                    If DataGridView2(6, rowIdx).Value = "Муфта" Then
                                        Dim sleeveNum As String = ""
                                        ' The sleeve label in column 14 is cut to start at its
                                        ' first digit run. For example "М-12" gives the run "12"
                                        ' at index 2, which leaves "12". This is then compared
                                        ' with the typed text exactly.
                                        Dim nums As String() = (From M As Match In Regex.Matches(CStr(DataGridView2(14, rowIdx).Value), "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                        If nums.Length <> 0 Then sleeveNum = DataGridView2(14, rowIdx).Value.ToString().Remove(0, DataGridView2(14, rowIdx).Value.ToString().IndexOf(nums(0)))
                                        If TextBox49.Text <> "" And sleeveNum = TextBox49.Text Then
                                            ' The matched sleeve's column 3 value becomes the
                                            ' bound, so the range is expressed in the same units
                                            ' as the row filter.
                                            startNum = CInt(DataGridView2(3, rowIdx).Value)
                                            startFound = 1
                                        End If
                                        If TextBox50.Text <> "" And sleeveNum = TextBox50.Text Then
                                            endNum = CInt(DataGridView2(3, rowIdx).Value)
                                            endFound = 1
                                        End If
                                        If startFound = 1 And endFound = 1 Then
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' A sleeve that cannot be found ends the whole command, not just
                                ' this line.
                                If startFound = 0 Or endFound = 0 Then
                                    MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End If
                                If startNum > endNum Then
                                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        'подсчет параметров трассы
                        If DataGridView2.RowCount <> 0 Then
                            For rowIdx As Integer = 0 To DataGridView2.RowCount - 1
                                ' PerformStep stops at Maximum, so rows beyond a stale Maximum
                                ' leave the bar full.
                                ToolStripProgressBar1.PerformStep()
                                Dim take As Integer = 0
                                If rangeMode = 1 Then
                                    ' Rows marked "-//-" in column 2 are skipped only when a range
                                    ' is active. Without a range they are counted.
                                    If DataGridView2(2, rowIdx).Value <> "-//-" Then
                                        ' The range is half-open. A row at endNum is excluded, so
                                        ' a sleeve-to-sleeve range leaves out the end sleeve's own
                                        ' row.
                                        If startNum <= DataGridView2(3, rowIdx).Value And endNum > DataGridView2(3, rowIdx).Value Then
                                            If ComboBox3.Items.Count = 0 Then
                                                take = 1
                                            Else
                                                If Not ComboBox3.SelectedIndex > 0 Then
                                                    take = 1
                                                Else
                                                    Dim parts As String() = DataGridView2(18, rowIdx).Value.ToString().Split("^"c)
                                                    For partIdx As Integer = 0 To parts.Length - 1
                                                        Dim fields As String() = parts(partIdx).Split("*"c)
                                                        If fields(0) = ComboBox3.Text Then
                                                            take = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Without a range, rows are chosen by the tag filter alone. An
                                    ' empty combo box or index 0 takes every row.
                                    If ComboBox3.Items.Count = 0 Then
                                        take = 1
                                    Else
                                        If Not ComboBox3.SelectedIndex > 0 Then
                                            take = 1
                                        Else
                                            Dim parts As String() = DataGridView2(18, rowIdx).Value.ToString().Split("^"c)
                                            For partIdx As Integer = 0 To parts.Length - 1
                                                Dim fields As String() = parts(partIdx).Split("*"c)
                                                If fields(0) = ComboBox3.Text Then
                                                    take = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                                If take = 1 Then
                                    Dim pt As Object = Nothing
                                    ' Column 12 holds a point indexed as (0) = X and (1) = Y, and
                                    ' it widens the shared extents.
                                    pt = DataGridView2(12, rowIdx).Value
                                    If pt(0) > maxX Then maxX = CDbl(pt(0))
                                    If pt(0) < minX Then minX = CDbl(pt(0))
                                    If pt(1) > maxY Then maxY = CDbl(pt(1))
                                    If pt(1) < minY Then minY = CDbl(pt(1))
                                    ' The plan length always sums column 8, whatever length
                                    ' overrides exist in columns 9 or 18.
                                    planLength += CDbl(DataGridView2(8, rowIdx).Value)
                                    If DataGridView2(6, rowIdx).Value = "ГНБ" Then hddCount += 1
                                    ' With an empty ComboBox3, sleeves are counted by the column 6
                                    ' kind alone. Joint and transposition counts stay 0, so the
                                    ' report shows only the overall count.
                                    If ComboBox3.Items.Count = 0 Then
                                        If DataGridView2(6, rowIdx).Value = "Муфта" Then sleeveCount += 1
                                        ' A value in column 9 replaces column 8 in the total. Any
                                        ' dot is changed to a comma before CDbl, to suit a comma
                                        ' decimal separator. An unparsable value is skipped
                                        ' without falling back to column 8.
                                        If DataGridView2(9, rowIdx).Value <> "" And DataGridView2(9, rowIdx).Value <> Nothing Then
                                            Try
                                                totalLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                                If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            totalLength += CDbl(DataGridView2(8, rowIdx).Value)
                                            If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(8, rowIdx).Value)
                                        End If
                                        Try
                                            ' Columns 24 and 25 hold ";"-separated pipe lengths,
                                            ' where a non-empty entry in column 25 overrides the
                                            ' entry at the same index in column 24. If column 25
                                            ' has fewer entries, the exception stops this row's
                                            ' pipe sum part-way, and the lengths already added are
                                            ' kept.
                                            Dim pipeLens As String() = DataGridView2(24, rowIdx).Value.ToString().Split(";"c)
                                            Dim pipeLensSet As String() = DataGridView2(25, rowIdx).Value.ToString().Split(";"c)
                                            For pipeIdx As Integer = 0 To pipeLens.Length - 1
                                                If pipeLensSet(pipeIdx) <> "" Then
                                                    pipeLength += CDbl(pipeLensSet(pipeIdx))
                                                Else
                                                    pipeLength += CDbl(pipeLens(pipeIdx))
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' Index 0 counts the same as no tag, so the sums match the
                                        ' untagged case above.
                                        If Not ComboBox3.SelectedIndex > 0 Then
                                            If DataGridView2(6, rowIdx).Value = "Муфта" Then sleeveCount += 1
                                            If DataGridView2(9, rowIdx).Value <> "" And DataGridView2(9, rowIdx).Value <> Nothing Then
                                                Try
                                                    totalLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                                    If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                totalLength += CDbl(DataGridView2(8, rowIdx).Value)
                                                If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(8, rowIdx).Value)
                                            End If
                                            Try
                                                Dim pipeLens As String() = DataGridView2(24, rowIdx).Value.ToString().Split(";"c)
                                                Dim pipeLensSet As String() = DataGridView2(25, rowIdx).Value.ToString().Split(";"c)
                                                For pipeIdx As Integer = 0 To pipeLens.Length - 1
                                                    If pipeLensSet(pipeIdx) <> "" Then
                                                        pipeLength += CDbl(pipeLensSet(pipeIdx))
                                                    Else
                                                        pipeLength += CDbl(pipeLens(pipeIdx))
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            ' With a tag selected, only this row's first entry for
                                            ' that tag is used.
                                            Dim parts As String() = DataGridView2(18, rowIdx).Value.ToString().Split("^"c)
                                            For partIdx As Integer = 0 To parts.Length - 1
                                                Dim fields As String() = parts(partIdx).Split("*"c)
                                                If fields(0) = ComboBox3.Text Then
                                                    ' An empty tag length falls back to the column 9 /
                                                    ' column 8 rule. Otherwise the tag's own length
                                                    ' replaces both in the total and in the
                                                    ' closed-crossing length.
                                                    If fields(1) = "" Then
                                                        If DataGridView2(9, rowIdx).Value <> "" And DataGridView2(9, rowIdx).Value <> Nothing Then
                                                            Try
                                                                totalLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                                                If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(9, rowIdx).Value.ToString().Replace(".", ","))
                                                            Catch ex As Exception
                                                            End Try
                                                        Else
                                                            totalLength += CDbl(DataGridView2(8, rowIdx).Value)
                                                            If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(DataGridView2(8, rowIdx).Value)
                                                        End If
                                                    Else
                                                        totalLength += CDbl(fields(1))
                                                        If DataGridView2(6, rowIdx).Value = "ГНБ" Then closedLength += CDbl(fields(1))
                                                    End If
                                                    If DataGridView2(6, rowIdx).Value = "Муфта" Then
                                                        ' Sleeves are split into joints and transpositions
                                                        ' only from the tag's third field. A sleeve with any
                                                        ' other third field, or with no third field, is not
                                                        ' counted at all on this path.
                                                        If fields.Length = 3 Then
                                                            If fields(2) = "Соед." Then
                                                                joinCount += 1
                                                                sleeveCount += 1
                                                            End If
                                                            If fields(2) = "Тран." Then
                                                                transCount += 1
                                                                sleeveCount += 1
                                                            End If
                                                        End If
                                                    End If
                                                    Try
                                                        Dim pipeLens As String() = DataGridView2(24, rowIdx).Value.ToString().Split(";"c)
                                                        Dim pipeLensSet As String() = DataGridView2(25, rowIdx).Value.ToString().Split(";"c)
                                                        ' Column 26 holds one "^"/"*" tag list per pipe, in
                                                        ' the same ";" order as columns 24 and 25. The tag's
                                                        ' own length wins, then column 25, then column 24.
                                                        Dim pipeGroups As String() = DataGridView2(26, rowIdx).Value.ToString().Split(";"c)
                                                        For pipeIdx As Integer = 0 To pipeGroups.Length - 1
                                                            Dim groupParts As String() = pipeGroups(pipeIdx).ToString().Split("^"c)
                                                            For groupIdx As Integer = 0 To groupParts.Length - 1
                                                                Dim groupFields As String() = groupParts(groupIdx).ToString().Split("*"c)
                                                                If groupFields(0) = ComboBox3.Text Then
                                                                    If groupFields(1) <> "" Then
                                                                        pipeLength += CDbl(groupFields(1))
                                                                    Else
                                                                        If pipeLensSet(pipeIdx) <> "" Then
                                                                            pipeLength += CDbl(pipeLensSet(pipeIdx))
                                                                        Else
                                                                            pipeLength += CDbl(pipeLens(pipeIdx))
                                                                        End If
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' lineFound marks that at least one row passed the filters,
                                    ' and only then is a report block written for this line.
                                    lineFound = 1
                                End If
                            Next
                        End If
                        If lineFound = 0 Then
                            MsgBox("НЕ обнаружена линия: " & lines(lineIdx), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            found = 1
                            ' When all taken points share one X and one Y, a 60-unit square is
                            ' centred on them instead. For example minX = 100 and minY = 200 give
                            ' (70,170)-(130,230).
                            If maxX <> minX Or maxY <> minY Then
                                lowerLeft(0) = minX
                                lowerLeft(1) = minY
                                upperRight(0) = maxX
                                upperRight(1) = maxY
                            Else
                                lowerLeft(0) = minX - 30
                                lowerLeft(1) = minY - 30
                                upperRight(0) = lowerLeft(0) + 60
                                upperRight(1) = lowerLeft(1) + 60
                            End If
                            ' Each line gets a heading with the range mode. Blocks after the first
                            ' are separated by a blank line.
                            If report = "" Then
                                Dim rangeText As String = ""
                                If RadioButton1.Checked Then rangeText = " (вся линия)"
                                If RadioButton2.Checked Then rangeText = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                                If RadioButton3.Checked Then rangeText = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                                If RadioButton4.Checked Then rangeText = " (выбранный участок)"
                                report = lines(lineIdx) & rangeText
                            Else
                                Dim rangeText As String = ""
                                If RadioButton1.Checked Then rangeText = " (вся линия)"
                                If RadioButton2.Checked Then rangeText = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                                If RadioButton3.Checked Then rangeText = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                                If RadioButton4.Checked Then rangeText = " (выбранный участок)"
                                report = report & vbCr & vbCr & lines(lineIdx) & rangeText
                            End If
                            report = report & vbCr & "Общая (установ.) длина: " & Format(totalLength, "0.0") & " м"
                            report = report & vbCr & "Длина трассы по плану: " & Format(planLength, "0.0") & " м"
                            ' The "including" sub-list appears only when a closed or pipe length
                            ' is non-zero.
                            If closedLength <> 0 Or pipeLength <> 0 Then
                                report &= vbCr & "в т.ч.:"
                                If closedLength <> 0 Then report = report & vbCr & "Длина закрытых переходов: " & Format(closedLength, "0.0") & " м"
                                If pipeLength <> 0 Then report = report & vbCr & "Длина трубных переходов: " & Format(pipeLength, "0.0") & " м"
                            End If
                            If hddCount <> 0 Then report = report & vbCr & "N закрытых переходов: " & CStr(hddCount) & " шт."
                            ' Joint and transposition counts come only from tagged rows. When both
                            ' are 0, the plain sleeve count is shown instead.
                            If joinCount <> 0 Or transCount <> 0 Then
                                report = report & vbCr & "N (общее) муфт: " & CStr(joinCount + transCount) & " шт."
                                report &= vbCr & "в т.ч.:"
                                If joinCount <> 0 Then report = report & vbCr & "- соединительных: " & CStr(joinCount) & " шт."
                                If transCount <> 0 Then report = report & vbCr & "- транспозиционных: " & CStr(transCount) & " шт."
                            Else
                                If sleeveCount <> 0 Then report = report & vbCr & "N (общее) муфт: " & CStr(sleeveCount) & " шт."
                            End If
                        End If
NextLine:
                        ' Clearing the grid and setting OKOF to 0 forces the next line to load its
                        ' own rows. With a single line outside selection mode, the rows and OKOF =
                        ' 1 are kept, so the next run reuses them and skips loading.
                        If RadioButton4.Checked Or lines.Length > 1 Then
                            DataGridView2.RowCount = 0
                            OKOF = 0
                        End If
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    Next
                End If
            Catch ex As Exception
            End Try
            ' RichTextBox2 is replaced only when at least one line produced figures. Otherwise it
            ' is cleared.
            If found = 1 Then
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                RichTextBox2.Text = report
                Try
                    ' Random.Next(2000, 2000) always returns 2000 and Next(100, 100) returns 100,
                    ' because equal bounds give the lower value.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception
                End Try
            Else
                RichTextBox2.Text = ""
            End If
        End If
' Both normal completion and every GoTo Finish reach this point, so hidden toolstrip items always
' reappear and the progress bar is reset.
Finish:
        For itemIdx As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(itemIdx).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
