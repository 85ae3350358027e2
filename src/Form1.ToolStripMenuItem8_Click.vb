' Builds a project summary in Word from the poles of one or more power lines read from the active
' CAD drawing. The handler connects to the running CAD program over COM, checks the form state,
' reads the scale and coefficient from the drawing's custom properties, and optionally takes a
' range of pole numbers or an on-screen selection. It then loads each line's rows into
' DataGridView10 and totals the span length, pole count per type and distinct wire names. Finally
' it fills table 1 of a Word template and saves it under a chosen name. Every early exit jumps to
' L44, which restores the toolbar and resets the progress bar.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared state such as OKOF, linii, Namelinii, MASHTAB and the grids is read and changed here,
    ''' so the outcome depends on earlier handlers and on any earlier run of this one. Option Strict
    ''' Off lets the CAD and Word objects be called late-bound.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem8.Click


        ' A value of 1 in this flag ends the handler at once through the common cleanup.
        If Первоначальная.MOZHNO99 = 1 Then GoTo L44
        ' The three CAD branches are alike: attach to the running instance by its ProgID, take its
        ' active document, and make the window visible. If no instance is running, the attach
        ' fails and the handler stops.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End Try
            ' A busy CAD (not quiescent) stops the run. If the state query itself throws, the
            ' error is ignored and the run continues.
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                    GoTo L44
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
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End Try
            Try
                ' NanoCAD is asked through GetState, while the other two programs use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                    GoTo L44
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
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                    GoTo L44
                End If
            Catch ex As Exception
            End Try
        End If
        ' While the Линии form is open, the user must first finish choosing lines there.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End If
        Catch ex As Exception
        End Try
        Try
            ' A line name is required only in single-line mode (linii = 0). The multi-line mode
            ' cannot be combined with the span option in RadioButton2.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End If
        Catch ex As Exception
        End Try

        Try
            ' A red status label means the active drawing is no longer the one the data was read
            ' from. The message names ActName, the file to reactivate.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then

                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + 4096, "Ошибка")
                GoTo L44
            End If
        Catch ex As Exception
        End Try
        ' Span mode needs at least one of the two pole-number boxes. An empty box later means
        ' "from the start" or "to the end".
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
            GoTo L44
        End If

        Dim mes1, capt As String
        Dim st As MsgBoxStyle
        Dim ret As MsgBoxResult
        mes1 = "Вы уверены, что хотите получить Паспорт проекта в Word???"
        st = MsgBoxStyle.YesNoCancel
        capt = "Сообщение"
        ret = MsgBox(mes1, st + MsgBoxStyle.Question + TopMostMsg, capt)
        ' Any answer other than Yes leaves through L44.
        If ret = MsgBoxResult.No Or ret = MsgBoxResult.Cancel Or ret = MsgBoxResult.Abort Or ret = MsgBoxResult.Ignore Then GoTo L44


        ' Collects the processed line names, joined with ", ", for cell (12,1) of the Word table.
        Dim imenaLinii As String = "" ' имя линий на форме1

        'ФОРМИРУЕМ табличку с суммой проводов 
        DataGridView201.RowCount = 0 '  если добавить текст в ячейку, то строка добавится автоматически
        ' MASHMOZHNO stays at 1 only while the scale combo and the coefficient box are set from
        ' code. It goes back to 0 right after.
        MASHMOZHNO = 1
        Dim mashat As String
        Try
            mashat = ""
            ' Reads the drawing's scale property into the combo. If the key is missing, the call
            ' throws and the catch stores the combo's current text as a new property instead.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", mashat)
            ComboBox14.Text = mashat
            ' Maps the combo index to the divisor used for the length in the passport: 10, 5, 2,
            ' 1, 0.5, 0.2 for indexes 0–5. For example, proloj = 500 with index 1 gives 500 / 5 =
            ' 100.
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
            Dim ko As String = ""
            ' The coefficient is stored with a dot and shown with a comma. The catch writes it
            ' back with a dot when the key does not exist yet.
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", ko)
            TextBox16.Text = ko.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try

        MASHMOZHNO = 0


        '====выделенные прописью опоры с какой по какую

        Dim ras1 As Integer = 0
        Dim OT As Integer = 0
        Dim PO As Integer = 0
        Try
            ' Pole range filtering is used only in span mode with a single line. ras1 = 1 marks
            ' that the range applies.
            If RadioButton2.Checked = True And linii = 0 Then
                ras1 = 1

                Dim s As String = ""
                If TextBox7.Text = "" Then
                    OT = 0
                Else
                    s = TextBox7.Text
                    ' Each run of digits in the box becomes one part of the pole number.
                    Dim sib() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(s, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    ' Parts are packed into one integer: first × 100000, plus second (for two
                    ' parts), or plus second × 1000 plus third (for three parts). For example,
                    ' "12" gives 1200000, "12-3" gives 1200003, and "12-3-4" gives 1203004. A box
                    ' with no digits leaves 0.
                    If sib.Length = 1 Then OT = CDbl(sib(0)) * 100000
                    If sib.Length = 2 Then OT = CDbl(sib(0)) * 100000 + CDbl(sib(1))
                    If sib.Length = 3 Then OT = CDbl(sib(0)) * 100000 + CDbl(sib(1)) * 1000 + CDbl(sib(2))
                End If

                If TextBox8.Text = "" Then
                    ' An empty end box gives 100000000, above any packed number with a first part
                    ' below 1000, so the range runs to the last pole.
                    PO = 100000000
                Else
                    s = TextBox8.Text
                    Dim sib() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(s, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If sib.Length = 1 Then PO = CDbl(sib(0)) * 100000
                    If sib.Length = 2 Then PO = CDbl(sib(0)) * 100000 + CDbl(sib(1))
                    If sib.Length = 3 Then PO = CDbl(sib(0)) * 100000 + CDbl(sib(1)) * 1000 + CDbl(sib(2))
                End If

            End If
        Catch ex As Exception
        End Try


        '====выделенные прописью опоры с какой по какую


        Dim start As Integer = 0
        Dim Str As String = ""


        'начальные и конечные точки цикла
        Dim minx() As Double = New Double(2) {}
        Dim miny() As Double = New Double(2) {}
        Dim minxx As Double = 1000000000
        Dim maxxx As Double = -100000000
        Dim minyy As Double = 1000000000
        Dim maxyy As Double = -100000000

        ' добавление проводов в выделенном
        Dim selsetbas As Object = Nothing


        ' In selection mode, the user picks pole blocks in the CAD window, and only those poles
        ' are processed.
        If RadioButton4.Checked = True Then

            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any existing NanoCAD selection before the on-screen pick starts.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If
            Try
                ' Finds the CAD process by executable name to bring its main window to the front
                ' for the pick. For NanoCAD it tries "ncad" first, then "nano". Any failure here
                ' is ignored.
                Dim activeProc = New Process
                If progIDstr = "AutoCAD.Application" Then
                    activeProc = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        activeProc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        activeProc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    activeProc = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(activeProc.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + 4096, "Сообщение")
            Catch ex As Exception
            End Try

            Dim sset = Nothing
            Try
                Dim asets = Activdoc.SelectionSets
                ' Deletes an existing selection set named "Dorlalin" first, because adding a set
                ' under a name already in use fails.
                For Each selsetbas In asets
                    If selsetbas.Name = "Dorlalin" Then
                        selsetbas.Delete()
                        Exit For
                    End If
                Next
                Dim ft(0) As Short
                Dim fd(0) As Object
                ' Filter group code 0 with "insert" limits the on-screen pick to block references.
                ft(0) = 0 : fd(0) = "insert"

                selsetbas = Activdoc.SelectionSets.Add("Dorlalin")
                selsetbas.SelectOnScreen(ft, fd)

                ' An empty selection, or any error while selecting, ends the run.
                If selsetbas.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + 4096, "Сообщение")
                    GoTo L44
                End If
            Catch ex As Exception
                GoTo L44
            End Try
        End If
        Dim proloj As Double = 0

        Dim ii(100, 1) As String
        Dim is1 As Integer = 0
        Dim is2 As Integer = 0 'счетчик опор
        Dim kakie As Integer = 0
        Dim kuda As Integer = 0
        Dim provis As Integer = 0
        Dim kb1 As Integer = 0

        Dim nashli() As String = New String(100) {}
        Dim nash As Integer = 0


        '=== Есть выделенные опоры дальше =====
        Try
            ' Namelinii holds one or more line names separated by "^". Each name is processed in
            ' turn, and the totals add up across all of them.
            If Namelinii <> "" Then

                Dim arrayName() As String = Namelinii.Split((New Char() {"^"c}))
                For i As Integer = 0 To arrayName.Length - 1 Step 1

                    If imenaLinii = "" Then
                        imenaLinii = arrayName(i)
                    Else
                        imenaLinii = imenaLinii & ", " & arrayName(i)
                    End If

                    Dim KOLICHEST As Integer = 0
                    Dim povtor As String = ""


                    Dim f1 As Integer = 0

                    Try
                        ' With OKOF = 0, the line's rows are loaded into DataGridView10, from the
                        ' selection set in selection mode or by line name otherwise, and OKOF
                        ' becomes 1. With OKOF = 1, the rows already in the grid are reused, and
                        ' the toolbar is hidden while the progress bar runs.
                        If OKOF = 0 Then
                            'цикл по определению размера файла
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(arrayName(i), selsetbas)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(arrayName(i))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            'если выделенный формат больше А3 (OKOF=1) то только один а3 и подрисовка. 
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ' The bar's maximum is the row count, but the loop below steps twice
                            ' per row. The bar stops at the maximum about halfway through.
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
                    Catch

                    End Try

                    Try
                        ' Finds pole numbers (column 3) that appear more than once in the grid.
                        ' Each repeated number is added once to povtor, padded with spaces, so a
                        ' later row with the same number is skipped by the Contains check.
                        For K2 = 0 To DataGridView10.RowCount - 2 Step 1
                            If povtor.Contains(" " + DataGridView10.Item(3, K2).Value + " ") = False Then
                                For k = K2 + 1 To DataGridView10.RowCount - 1 Step 1
                                    If DataGridView10.Item(3, K2).Value = DataGridView10.Item(3, k).Value Then
                                        povtor = povtor + " " + DataGridView10.Item(3, K2).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If povtor <> "" Then
                            povtor = "На трассе: " & arrayName(i) & "-одинаковые опоры №:" & povtor
                            mes1 = povtor & Chr(13) & "Продолжить???"
                            capt = "Сообщение"
                            ret = MsgBox(mes1, st + MsgBoxStyle.Question + TopMostMsg, capt)
                            ' Declining skips this line's rows and goes to m33. m33 still clears
                            ' the grid when needed, so the next line starts fresh.
                            If ret = MsgBoxResult.No Or ret = MsgBoxResult.Cancel Or ret = MsgBoxResult.Abort Or ret = MsgBoxResult.Ignore Then GoTo m33
                        End If
                    Catch

                    End Try


                    ' начало вставки блока в соответствии с таблицей ПЛ


                    If DataGridView10.RowCount <> 0 Then
                        For i2 = 0 To DataGridView10.RowCount - 1 Step 1
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()

                            Dim row1 As Integer = 0
                            ' Rows marked "-//-" in column 3 are excluded in span mode. The other
                            ' rows are kept when their column 38 value lies between OT and PO
                            ' inclusive. Outside span mode, every row is kept.
                            If ras1 = 1 Then
                                If DataGridView10.Item(3, i2).Value <> "-//-" Then
                                    If OT <= DataGridView10.Item(38, i2).Value And PO >= DataGridView10.Item(38, i2).Value Then
                                        row1 = 1
                                    End If
                                End If
                            Else
                                row1 = 1
                            End If
                            If row1 = 1 Then

                                ' Column 1 and column 17 of the row are passed to Provod1 in
                                ' reverse order, with column 17 first. an1(0).value is then read
                                ' as the row's length.
                                Dim an1 = DataGridView10.Item(1, i2).Value
                                Dim an2 = DataGridView10.Item(17, i2).Value

                                Provod1(an2, an1)

                                ' Length counts only main-line rows that carry wire, so rows
                                ' marked "2. Только опора" are excluded. In span mode, the row
                                ' whose column 38 equals PO adds nothing, so the last pole of the
                                ' span contributes no length.
                                If DataGridView10.Item(6, i2).Value <> "2. Только опора" And DataGridView10.Item(7, i2).Value = "Магистральная линия" Then
                                    If ras1 = 1 Then
                                        If PO <> DataGridView10.Item(38, i2).Value Then
                                            proloj = proloj + an1(0).value
                                        End If
                                    Else
                                        proloj = proloj + an1(0).value
                                    End If
                                End If

                                ' Column 9 holds wire names separated by ";". Each name, with one
                                ' leading space removed, is added to nashli if it is not there
                                ' yet. nash counts the distinct names.
                                If DataGridView10.Item(6, i2).Value <> "2. Только опора" Then
                                    Try
                                        Dim spl() As String = DataGridView10.Item(9, i2).Value.ToString.Split(New Char() {";"c})
                                        For i3 As Integer = 0 To spl.Length - 1 Step 1
                                            If spl(i3).StartsWith(" ") Then spl(i3) = spl(i3).Remove(0, 1)
                                            ' nashli holds up to 101 names (indexes 0–100). The
                                            ' first empty slot takes a new name, and a match stops
                                            ' the search without adding.
                                            For k3 As Integer = 0 To 100 Step 1
                                                If nashli(k3) = "" Then
                                                    nashli(k3) = spl(i3)
                                                    nash = nash + 1
                                                    Exit For
                                                Else
                                                    If nashli(k3) = spl(i3) Then
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If

                                ' Branch rows are not counted as poles. Every other kept row adds
                                ' 1 to is2 and 1 to the count of its pole type in ii.
                                If DataGridView10.Item(6, i2).Value <> "3. Ответвление" And DataGridView10.Item(6, i2).Value <> "6. Ответвление (без выноски провода)" Then
                                    is2 = is2 + 1

                                    Dim blyt As String = ""
                                    ' ii is a table of pole type (column 0) and count as text
                                    ' (column 1). is1 is the number of types filled so far.
                                    blyt = DataGridView10.Item(DISTANCE, i2).Value
                                    ' The search runs up to is1, which is the first empty slot. A
                                    ' match raises that type's count. Reaching slot is1 without a
                                    ' match stores the type there with count "1" and raises is1.
                                    ' For example, the sequence "A", "A", "B" gives ("A", 2),
                                    ' ("B", 1) and is1 = 2.
                                    For j As Integer = 0 To is1
                                        If ii(j, 0) = blyt Then
                                            ii(j, 1) = CInt(ii(j, 1)) + 1
                                            Exit For
                                        Else
                                            If ii(j, 0) <> blyt And j = is1 Then
                                                ii(j, 0) = blyt
                                                ii(j, 1) = "1"
                                                is1 = is1 + 1
                                                ' Setting j to the new is1 makes Next push j past
                                                ' the loop end, so the loop stops after adding a new
                                                ' type.
                                                j = is1
                                            End If
                                        End If
                                    Next

                                End If

                                'добавка 30 сентября 2014 сумма провода для ответвительных линий
                                If DataGridView10.Item(7, i2).Value = "Ответвительная линия" Then
                                    ' Branch-line rows add their wire names to nashli the same
                                    ' way, with duplicates skipped.
                                    Try
                                        Dim spl() As String = DataGridView10.Item(9, i2).Value.ToString.Split(New Char() {";"c})
                                        For i3 As Integer = 0 To spl.Length - 1 Step 1
                                            If spl(i3).StartsWith(" ") Then spl(i3) = spl(i3).Remove(0, 1)
                                            For k3 As Integer = 0 To 100 Step 1
                                                If nashli(k3) = "" Then
                                                    nashli(k3) = spl(i3)
                                                    nash = nash + 1
                                                    Exit For
                                                Else
                                                    If nashli(k3) = spl(i3) Then
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                f1 = 1
                            End If
                        Next
                    End If
                    ' f1 stays 0 when no row of this line passed the filter, so only a message is
                    ' shown. Any line with kept rows sets start, which allows the Word output.
                    If f1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & arrayName(i), MsgBoxStyle.Information + 4096, "Сообщение")
                    Else : start = 1
                    End If
' In selection mode, or with several lines, the grid is cleared and OKOF reset, so the next line
' or run reloads its rows. A single line without selection keeps the grid for the next run.
m33:                If RadioButton4.Checked = True Or arrayName.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next

            End If


            ' Вывод в ворд

            Try
                ' Word output happens only if at least one line produced rows.
                If start = 1 Then
                    Try
                        ' For each pole type counted in ii, finds the first matching row (column
                        ' 1) in Первоначальная_База.DataGridView3. Its column 5 value "1", "2" or
                        ' "3" adds the type's count to kakie, kuda or provis. Column 15 equal to
                        ' "1" also adds it to kb1. For example, type "A" with count 4 and column 5
                        ' = "2" adds 4 to kuda.
                        For i1 = 0 To is1 - 1
                            For i2 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(1, i2).Value = ii(i1, 0) Then
                                    If Первоначальная_База.DataGridView3.Item(5, i2).Value = "1" Then kakie = kakie + CInt(ii(i1, 1))
                                    If Первоначальная_База.DataGridView3.Item(5, i2).Value = "2" Then kuda = kuda + CInt(ii(i1, 1))
                                    If Первоначальная_База.DataGridView3.Item(5, i2).Value = "3" Then provis = provis + CInt(ii(i1, 1))
                                    If Первоначальная_База.DataGridView3.Item(15, i2).Value = "1" Then kb1 = kb1 + CInt(ii(i1, 1))
                                    Exit For
                                End If
                            Next
                        Next
                    Catch ex As Exception
                    End Try

                    Dim wordsheet1 As Object = New Object
                    Dim wordapp As Object = New Object
                    Dim worddoc As Object = New Object
                    ' sozdan = 1 records that this handler started Word itself. Word is quit on
                    ' cancel or a save error only in that case, so an instance the user already
                    ' had stays open.
                    Dim sozdan As Integer = 0
                    Try
                        ' The template is taken from the put folder first, then from the Файлы
                        ' folder beside the program. If neither exists, the run stops.
                        If System.IO.File.Exists(put & "Паспорт проекта.docx") Then
                            Try
                                wordapp = GetObject(, "Word.Application")
                            Catch ex As Exception
                                wordapp = CreateObject("Word.Application") : sozdan = 1
                            End Try
                            worddoc = wordapp.Documents.Open(put & "Паспорт проекта.docx")
                        ElseIf System.IO.File.Exists(Application.StartupPath & "\Файлы\Паспорт проекта.docx") Then
                            Try
                                wordapp = GetObject(, "Word.Application")
                            Catch ex As Exception
                                wordapp = CreateObject("Word.Application") : sozdan = 1
                            End Try
                            worddoc = wordapp.Documents.Open(Application.StartupPath & "\Файлы\Паспорт проекта.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + 4096, "Ошибка")
                            GoTo L44
                        End If
                    Catch
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", 4096 + MsgBoxStyle.Critical, "Ошибка")
                        GoTo L44
                    End Try
                    'Создаём документ в word
                    wordapp.Visible = False

                    ' The save dialog starts with the default name "Паспорт проекта" and the .docx
                    ' filter.
                    SaveFileDialog1.FileName = "Паспорт проекта"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Try
                            ' StartForm runs on its own thread while the document is filled. It is
                            ' aborted after saving and again at L44, where an abort on a thread
                            ' that was never started only reaches the catch.
                            thread1 = New Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try

                        wordsheet1 = worddoc.Tables(1)

                        Try
                            Dim knod As String = ""
                            Try
                                Activdoc.SummaryInfo().GetCustomByKey("Данные_НИЛЕД", knod)

                                ' The "Данные_НИЛЕД" property is split by "^". Its parts fill rows
                                ' 5–9 of column 3 only when there are exactly 12 parts; a missing
                                ' key or any other count leaves those cells untouched.
                                Dim massknod() As String = knod.Split(New Char() {"^"c})
                                If massknod.Length = 12 Then
                                    wordsheet1.Cell(5, 3).Range.Text = massknod(8)
                                    wordsheet1.Cell(6, 3).Range.Text = massknod(11)
                                    wordsheet1.Cell(7, 3).Range.Text = massknod(7)
                                    wordsheet1.Cell(8, 3).Range.Text = massknod(9)
                                    wordsheet1.Cell(9, 3).Range.Text = massknod(DISTANCE)
                                End If
                            Catch ex As Exception
                            End Try
                            wordsheet1.Cell(12, 1).Range.Text = imenaLinii
                            ' Total length divided by the scale divisor, formatted with the
                            ' rounding pattern Первоначальная.OKRUGLENIE.
                            wordsheet1.Cell(13, 3).Range.Text = Format(proloj / MASHTAB, Первоначальная.OKRUGLENIE)
                            wordsheet1.Cell(14, 3).Range.Text = is2
                            ' Each of rows 16–19 shows a type-group total, or "-" when that total
                            ' is zero.
                            If kakie = 0 Then
                                wordsheet1.Cell(16, 3).Range.Text = "-"
                            Else
                                wordsheet1.Cell(16, 3).Range.Text = CStr(kakie)
                            End If

                            If kuda = 0 Then
                                wordsheet1.Cell(17, 3).Range.Text = "-"
                            Else
                                wordsheet1.Cell(17, 3).Range.Text = CStr(kuda)
                            End If

                            If provis = 0 Then
                                wordsheet1.Cell(18, 3).Range.Text = "-"
                            Else
                                wordsheet1.Cell(18, 3).Range.Text = CStr(provis)
                            End If

                            If kb1 = 0 Then
                                wordsheet1.Cell(19, 3).Range.Text = "-"
                            Else
                                wordsheet1.Cell(19, 3).Range.Text = CStr(kb1)
                            End If

                            ' Wire rows start at table row 22. The first one reuses the template's
                            ' row, and each further one appends a row to the table first.
                            For i1 = 0 To DataGridView201.RowCount - 1
                                If i1 <> 0 Then
                                    wordsheet1.Rows.Add()
                                End If

                                wordsheet1.Cell(22 + i1, 1).Range.Text = " - " + DataGridView201.Item(1, i1).Value
                                wordsheet1.Cell(22 + i1, 2).Range.Text = "м"
                                ' Length with the reserve percentage KOFzapasa added, rounded to
                                ' whole metres. For example, 250 with KOFzapasa = 4 gives 250 ×
                                ' 1.04 = 260.
                                wordsheet1.Cell(22 + i1, 3).Range.Text = Format(CDbl(DataGridView201.Item(2, i1).Value) * (1 + CDbl(KOFzapasa) / 100), "0")
                            Next
                        Catch ex As Exception
                            MsgBox("Не все данные внесены в паспорт: " & ex.Message, MsgBoxStyle.Critical + 4096, "Ошибка")
                        End Try

                        Try
                            ' A save error closes the document without saving, shows Word, quits
                            ' it if this handler started it, and ends the run.
                            worddoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, MsgBoxStyle.Critical + 4096, "Ошибка")
                            worddoc.Close(False)
                            wordapp.Visible = True
                            If sozdan = 1 Then wordapp.Quit()
                            GoTo L44
                        End Try
                        ' After a successful save, the document is brought forward and Word
                        ' becomes visible before the progress thread is stopped.
                        worddoc.Activate()
                        wordapp.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + 4096, "Сообщение")
                    Else
                        ' Cancelling the save dialog closes the template and quits Word if this
                        ' handler started it.
                        worddoc.Close()
                        wordapp.Visible = True
                        If sozdan = 1 Then wordapp.Quit()
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
' Common exit for every path: stops the progress thread if one is running, shows the toolbar
' buttons hidden during processing, and hides and zeroes the progress bar.
L44:    Try
            thread1.Abort()
        Catch ex As Exception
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
        ' The maximum is reset to 0, so the next run sets it again from the row count.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0


    End Sub

End Class
