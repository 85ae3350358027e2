' Places chainage labels and picket blocks along power-line routes in a running AutoCAD, NanoCAD
' or BricsCAD drawing, working from the pole rows in DataGridView10. The handler attaches to the
' CAD application over COM and stops if any of a chain of form and dialog checks fails. It then
' reads the drawing's scale and coefficient custom properties and, in one mode, has the user pick
' poles on screen. For each route name in Namelinii it loads the pole rows through MASSIVPAM or
' MASSIVVIBPAM and warns about repeated pole numbers. It then walks the main-line rows, adding up
' distance to label each pole and drop a "Пикет" block at each picket interval; the early exits
' and the normal end jump to the vixod label, which restores the toolbar.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports OpenXmlPowerTools
Imports System.Data.SQLite
Imports System.Deployment.Application
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem19.Click
        ' When Первоначальная.MOZHNO99 is 1 nothing runs, but the jump still goes through vixod,
        ' so the toolbar and progress bar are reset.
        If Первоначальная.MOZHNO99 = 1 Then GoTo vixod
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject binds to an instance already registered under progIDstr and
                ' throws if none is running; the Catch turns that into the "not running" message.
                ' Activdoc is the document used by the rest of the handler.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo vixod
            End Try

            Try
                ' IsQuiescent is False while the CAD application is busy, for example in a
                ' command. An exception from the state query itself is swallowed, so the run goes
                ' on as if the application were idle.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo vixod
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
                MsgBox("Не запущен NanoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo vixod
            End Try

            Try
                ' The NanoCAD branch queries GetState rather than GetAcadState; apart from that it
                ' matches the AutoCAD and BricsCAD branches.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo vixod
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
                MsgBox("Не запущен BricsCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo vixod
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo vixod
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' A visible Линии form means a line choice is still open, so the run is refused until
            ' it is confirmed.
            If Линии.Visible = True Then MsgBox("Выберите из списка линий и нажмите ОК!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка") : GoTo vixod
        Catch ex As Exception
        End Try
        Try
            ' A run needs either a name in ComboBox6 or a linii value other than 0; linii = 1 is
            ' rejected outright with its own message.
            If ComboBox6.Text = "" And linii = 0 Then MsgBox("НЕ выбрано имя линии!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка") : GoTo vixod
            If linii = 1 Then MsgBox("Выберите одну линию!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка") : GoTo vixod
        Catch ex As Exception
        End Try

        Try
            ' A red status label marks that the active drawing differs from ActName, the file the
            ' table was built from.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then MsgBox("Вы сменили активный файл" & Chr(13) + "Активируйте: " & ActName & Chr(13) + "или обновите файл", vbOKOnly + vbCritical + vbSystemModal, "Ошибка") : GoTo vixod
        Catch ex As Exception
        End Try

        ' The range mode (RadioButton2) needs at least one of the two pole numbers; either one may
        ' be empty, and its bound then defaults below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then MsgBox("Введи НОМЕРА опор участка!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка") : GoTo vixod
        Dim rab12, rab13 As Integer
        rab12 = 0
        Dim DATCENT As String
        Dim DATCENTP, dd1 As Integer
        Dim a1() As String
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                rab12 = 1
                DATCENT = ""
                If TextBox7.Text = "" Then
                    DATCENTP = 0
                Else
                    DATCENT = TextBox7.Text
                    ' Each run of digits in the text becomes one element of a1, so "12-3" gives
                    ' {"12","3"}. Only one, two or three numbers are decoded; any other count
                    ' leaves DATCENTP at its prior value.
                    a1 = (From M As Match In Regex.Matches(DATCENT, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If a1.Length = 1 Then
                        ' Numbers are packed into one integer for range comparison: "5" gives
                        ' 500000, "5/2" gives 500002, "5.1.3" gives 5*100000 + 1*1000 + 3 =
                        ' 501003.
                        DATCENTP = CDbl(a1(0)) * 100000
                    End If
                    If a1.Length = 2 Then
                        DATCENTP = CDbl(a1(0)) * 100000 + CDbl(a1(1))
                    End If
                    If a1.Length = 3 Then
                        DATCENTP = CDbl(a1(0)) * 100000 + CDbl(a1(1)) * 1000 + CDbl(a1(2))
                    End If
                End If

                ' With no upper pole number, dd1 = 100000000 is above any packed value built from
                ' first numbers up to 999, so the range is open at the top.
                If TextBox8.Text = "" Then
                    dd1 = 100000000
                Else
                    DATCENT = TextBox8.Text
                    Dim a11() As String = (From M As Match In Regex.Matches(DATCENT, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If a11.Length = 1 Then
                        dd1 = CDbl(a11(0)) * 100000
                    End If
                    If a11.Length = 2 Then
                        dd1 = CDbl(a11(0)) * 100000 + CDbl(a11(1))
                    End If
                    If a11.Length = 3 Then
                        dd1 = CDbl(a11(0)) * 100000 + CDbl(a11(1)) * 1000 + CDbl(a11(2))
                    End If

                End If

            End If
        Catch er As Exception
        End Try
        Try
            ' The dialog's result is ignored; whether to go on is read from MOZHNO and the PICKET,
            ' PICKETAZH and PICKETL values afterwards.
            Dim Forma15 As New Пикет
            If Forma15.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            If MOZHNO = 0 Then GoTo vixod
            If PICKET = "0" And PICKETAZH = "0" Then
                MsgBox("Выберите расстановку пикета или пикетажа!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo vixod
            End If
            ' PICKETL is the picket spacing used as a divisor below, so an empty or zero spacing
            ' is refused here before any division.
            If PICKETL = "" Or PICKETL = "0" Then
                MsgBox("Выберите расстояние между пикетами!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo vixod
            End If
        Catch ex As Exception
        End Try
        ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are filled from the drawing, and is
        ' set back to 0 straight after.
        MASHMOZHNO = 1
        Try
            Dim MASHT As String = ""
            ' When the drawing lacks the "Масштаб_ЛЭП_ПРО" key, GetCustomByKey throws. The Catch
            ' then stores the combo's current text as the new key, so the next run finds it.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASHT)
            ComboBox14.Text = MASHT
            ' The six list positions map to scale factors 10, 5, 2, 1, 0.5 and 0.2. If the stored
            ' text matches no item, SelectedIndex is -1 and MASHTAB keeps whatever value it
            ' already had.
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ep As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try
        Try
            Dim KOEF As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", KOEF)
            TextBox16.Text = KOEF.Replace(".", ",")
        Catch ep As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0
        rab13 = 0
        Dim ins1(2), ins2(2) As Double
        Dim xmin, ymin, xmax, ymax As Double
        ' The bounds start beyond any expected coordinate so the first main-line pole replaces
        ' them; they are not reset per route, so the final zoom covers every route processed.
        xmin = 1000000000
        xmax = -100000000
        ymin = 1000000000
        ymax = -100000000
        Dim ssetcoord As Object = Nothing
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD's current selection is cleared first so only poles picked in the
                    ' coming prompt enter the selection set.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ees As Exception
                End Try
            End If
            Try
                ' The CAD window is found by process name and brought to the front for picking. If
                ' no process matches, indexing (0) throws and the Catch skips the focus change.
                Dim tash As New Process
                If progIDstr = "AutoCAD.Application" Then
                    tash = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        tash = Process.GetProcessesByName("ncad")(0)
                    Catch ehrrr As Exception
                        tash = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    tash = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(tash.MainWindowHandle)
            Catch epp As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch
            End Try
            Try
                ' Any existing set named "Brirolio72" is deleted before Add, since a selection set
                ' name must be unique in the document.
                Dim ssett As Object = Activdoc.SelectionSets
                ' A selection set name must be unique in the document, so an existing "Brirolio72"
                ' is deleted before Add.
                For Each ssetcoord In ssett
                    If ssetcoord.Name = "Brirolio72" Then ssetcoord.Delete() : Exit For
                Next
                Dim SelTypee(0) As Int16
                Dim SelDataa(0) As Object
                ' Filter group code 0 with "insert" limits the on-screen pick to block references,
                ' which is how poles are placed in the drawing.
                SelTypee(0) = 0
                SelDataa(0) = "insert"
                ssetcoord = Activdoc.SelectionSets.Add("Brirolio72")
                ssetcoord.SelectOnScreen(SelTypee, SelDataa)
                If ssetcoord.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo vixod
                End If
            Catch
                GoTo vixod
            End Try
        End If
        Dim rasstoyanie As Double
        ' The running chainage starts at NACH scaled to drawing units. jj1 counts whole pickets
        ' already passed and jj2 is the distance of the next one. Example: NACH = 250, PICKETL =
        ' 100, MASHTAB = 1 gives jj1 = 2, jj2 = 300.
        rasstoyanie = NACH * MASHTAB
        Dim jj1 As Int32 = Int(rasstoyanie / (PICKETL * MASHTAB))
        Dim jj2 As Double
        jj2 = PICKETL * MASHTAB + jj1 * PICKETL * MASHTAB
        Try
            If Namelinii <> "" Then
                ' Route names are joined with "^". rasstoyanie, jj1 and jj2 are not reset inside
                ' this loop, so a later route continues the chainage where the previous one
                ' stopped.
                Dim arrlinii() As String = Namelinii.Split("^")
                For isslin As Integer = 0 To arrlinii.Length - 1
                    Dim NOMERLINII As Integer = 0
                    Dim PIKETOODINAKOVIE As String = ""
                    Dim ZAPUSKPAM As Integer = 0
                    Dim SOOBUSH As String = ""
                    Try
                        ' OKOF = 0 means the grid must be loaded for this route, from the
                        ' on-screen picks or from the whole route. OKOF = 1 means the grid already
                        ' holds the rows, and only the progress bar and toolbar are switched.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(arrlinii(isslin), ssetcoord)
                                Catch
                                End Try
                            Else
                                Try
                                    MASSIVPAM(arrlinii(isslin))
                                Catch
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
                    Catch
                    End Try
                    Try
                        ' Collects each pole number in column 3 that occurs more than once,
                        ' wrapped in spaces so Contains matches whole numbers only. Rows
                        ' "1","2","2","3","3" give " 2  3 ", and each repeated number is listed
                        ' once.
                        For pik As Integer = 0 To DataGridView10.RowCount - 2
                            If PIKETOODINAKOVIE.Contains(" " + DataGridView10.Item(3, pik).Value + " ") = False Then
                                For pik1 As Integer = pik + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, pik).Value = DataGridView10.Item(3, pik1).Value Then
                                        PIKETOODINAKOVIE = PIKETOODINAKOVIE + " " + DataGridView10.Item(3, pik).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If PIKETOODINAKOVIE <> "" Then
                            Dim TekstSoobsh As String = ""
                            Dim stilposoob As MsgBoxStyle = vbYesNoCancel
                            PIKETOODINAKOVIE = "На трассе: " & arrlinii(isslin) & "-одинаковые опоры №:" & PIKETOODINAKOVIE
                            TekstSoobsh = PIKETOODINAKOVIE & Chr(13) & "Продолжить???"
                            Dim Zagol As String = "Сообщение"
                            Dim answer = MsgBox(TekstSoobsh, stilposoob + vbQuestion + TopMostMsg, Zagol)
                            ' Only Yes continues. Any other answer skips this route at vixod1,
                            ' where the grid is cleared if needed, and the loop moves to the next
                            ' route.
                            If answer = vbNo Or answer = vbCancel Or answer = vbAbort Or answer = vbIgnore Then GoTo vixod1
                        End If
                    Catch
                    End Try
                    If DataGridView10.RowCount = 0 Then
                    Else
                        For step22 As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim kk11 As Integer = 0
                            ' In range mode a row counts only if column 3 is not "-//-" and its
                            ' packed number in column 38 lies between DATCENTP and dd1 inclusive;
                            ' otherwise every row counts.
                            If rab12 = 1 Then
                                If DataGridView10.Item(3, step22).Value <> "-//-" Then
                                    If DATCENTP <= DataGridView10.Item(38, step22).Value And dd1 >= DataGridView10.Item(38, step22).Value Then kk11 = 1
                                End If
                            Else
                                kk11 = 1
                            End If

                            If kk11 = 1 Then
                                ' Only main-line rows get labels or pickets and add to the
                                ' distance; rows of other kinds are passed over.
                                If DataGridView10.Item(7, step22).Value = "Магистральная линия" Then
                                    Dim co As Object = Nothing
                                    ' Column 11 holds the pole's insertion point as an indexable
                                    ' x, y pair, and it also widens the zoom bounds.
                                    co = DataGridView10.Item(11, step22).Value
                                    If co(0) > xmax Then xmax = co(0)
                                    If co(0) < xmin Then xmin = co(0)
                                    If co(1) > ymax Then ymax = co(1)
                                    If co(1) < ymin Then ymin = co(1)
                                    ' Column 1 holds the span from this pole: element 0's value is
                                    ' its length in drawing units and element 1's value its
                                    ' direction in radians.
                                    Dim rngg As Object = DataGridView10.Item(1, step22).Value
                                    Dim rasstojanie As Double
                                    ' The chainage label is written from rasstoyanie before this
                                    ' span is added, so it gives the distance at the pole itself.
                                    If PICKETAZH = "1" Then
                                        Dim tip As Object
                                        Dim insertionpointBLOCK As Object
                                        Dim xkoor As Double = 0
                                        Dim ykoor As Double = 0
                                        Dim objitem As Object = Nothing
                                        Dim ishod As Integer = 0
                                        Try
                                            Dim ins11(2), ins22(2) As Double
                                            Dim ssetcoor As Object = Activdoc.SelectionSets
                                            Dim objj As Object
                                            For Each objj In ssetcoor
                                                If objj.Name = "Brirolio74" Then objj.Delete() : Exit For
                                            Next
                                            Dim SelTypee(1) As Int16
                                            Dim SelDataa(1) As Object
                                            SelTypee(0) = 0
                                            SelDataa(0) = "insert"
                                            SelTypee(1) = 2
                                            SelDataa(1) = "Пикетаж,`*U*"
                                            objj = Activdoc.SelectionSets.Add("Brirolio74")
                                            ' A 4-unit square around the pole is used as a
                                            ' crossing window to find a label block already there,
                                            ' so a rerun updates it instead of stacking a copy.
                                            ins1(0) = co(0) - 2
                                            ins1(1) = co(1) - 2
                                            ins1(2) = 0
                                            ins2(0) = co(0) + 2
                                            ins2(1) = co(1) + 2
                                            ins2(2) = 0
                                            Try
                                                ins11(0) = co(0) - DISTANCE
                                                ins11(1) = co(1) - DISTANCE
                                                ins11(2) = 0
                                                ins22(0) = co(0) + DISTANCE
                                                ins22(1) = co(1) + DISTANCE
                                                ins22(2) = 0
                                                ' The view is zoomed to the pole before the window
                                                ' selection, which works on what is shown on screen.
                                                Activdoc.Application.ZoomWindow(ins11, ins22)
                                            Catch ez As Exception
                                            End Try
                                            objj.Select(1, ins1, ins2, SelTypee, SelDataa)
                                            Dim oSS As Object
                                            For Each oSS In objj
                                                Dim objjj As Object = oSS
                                                If objjj.ObjectName = "AcDbBlockReference" Then
                                                    If objjj.EffectiveName = "Пикетаж" Then
                                                        objitem = objjj
                                                        ishod = 1
                                                    End If
                                                End If
                                            Next
                                        Catch ell As Exception
                                        End Try
                                        ' No existing label found, so one is inserted. After a
                                        ' failure InsertBlock1 is called and the insert retried,
                                        ' then retried once more; a third failure stops the run.
                                        If ishod = 0 Then
                                            Try
                                                objitem = Activdoc.ModelSpace.InsertBlock(co, "Пикетаж", 1, 1, 1, 0)
                                            Catch ex As Exception
                                                Try
                                                    InsertBlock1()
                                                    objitem = Activdoc.ModelSpace.InsertBlock(co, "Пикетаж", 1, 1, 1, 0)
                                                Catch ex1 As Exception
                                                    Try
                                                        objitem = Activdoc.ModelSpace.InsertBlock(co, "Пикетаж", 1, 1, 1, 0)
                                                    Catch ex2 As Exception
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                                                        GoTo vixod
                                                    End Try
                                                End Try
                                            End Try
                                        End If
                                        Try
                                            objitem.layer = "ВЛ_Пикетаж"
                                            tip = objitem.GetAttributes
                                            insertionpointBLOCK = objitem.GetDynamicBlockProperties
                                            ' The whole number of pickets and the remainder form
                                            ' the label "N+RR". Example: rasstoyanie = 250,
                                            ' PICKETL = 100, MASHTAB = 1 gives 2 and 50, so the
                                            ' text is TEKST & "2+50".
                                            xkoor = Int(rasstoyanie / (PICKETL * MASHTAB))
                                            ykoor = rasstoyanie - (xkoor) * PICKETL * MASHTAB
                                            ' A remainder that rounds up to a full interval is
                                            ' carried. Example: 299.7 gives xkoor 2 and ykoor
                                            ' 99.7; Format gives "100", equal to 100, so the label
                                            ' becomes "3+00".
                                            If Format(ykoor, "00") = PICKETL * MASHTAB Then xkoor += 1 : ykoor = 0
                                            ' When dynamic property 4 is 1, it is set to 0 while
                                            ' the text is written and then put back to 1;
                                            ' otherwise the text is written directly.
                                            If insertionpointBLOCK(4).value = 1 Then
                                                insertionpointBLOCK(4).value = CShort(0)
                                                tip(0).Textstring = TEKST & CStr(xkoor) & "+" & Format(ykoor / MASHTAB, "00")
                                                insertionpointBLOCK(4).value = CShort(1)
                                            Else
                                                tip(0).Textstring = TEKST & CStr(xkoor) & "+" & Format(ykoor / MASHTAB, "00")
                                            End If
                                        Catch ey As Exception

                                        End Try
                                    End If
                                    rasstojanie = 0
                                    Try
                                        ' The span length advances the running chainage and is
                                        ' kept for interpolation. If the span value cannot be
                                        ' read, both stay unchanged and rasstojanie is 0.
                                        rasstoyanie += rngg(0).value
                                        rasstojanie = rngg(0).value
                                    Catch eyt As Exception
                                    End Try
                                    ' Pickets are drawn on this span unless column 6 marks it as
                                    ' pole-only; the span runs from the pole along its direction
                                    ' for its length.
                                    If PICKET = "1" And DataGridView10.Item(6, step22).Value <> "2. Только опора" Then
                                        Dim arrTable(2) As Double
                                        Dim tip As Object
                                        Dim insertionpointBLOCK1 As Object
                                        Dim UGOL1 As Double = 0
                                        ins1(0) = co(0)
                                        ins1(1) = co(1)
                                        ins1(2) = 0
                                        ins2(0) = ins1(0) + rngg(0).value * Math.Cos(rngg(1).value)
                                        ins2(1) = ins1(1) + rngg(0).value * Math.Sin(rngg(1).value)
                                        ins2(2) = 0
                                        UGOL1 = rngg(1).value
                                        Try
                                            ' On the first processed pole of a route, a start
                                            ' distance that is a whole multiple of the spacing
                                            ' puts a picket on the pole itself, labelled jj1.
                                            ' Example: NACH = 200, PICKETL = 100 labels it "2".
                                            If ZAPUSKPAM = 0 And CDbl(NACH) = Int(CDbl(NACH) / CDbl(PICKETL)) * CDbl(PICKETL) Then
                                                Dim insertionpoint As Object = Nothing
                                                Try
                                                    insertionpoint = Activdoc.ModelSpace.InsertBlock(ins1, "Пикет", 1, 1, 1, 0)
                                                Catch ex As Exception
                                                    Try
                                                        InsertBlock1()
                                                        insertionpoint = Activdoc.ModelSpace.InsertBlock(ins1, "Пикет", 1, 1, 1, 0)
                                                    Catch ex1 As Exception
                                                        Try
                                                            insertionpoint = Activdoc.ModelSpace.InsertBlock(ins1, "Пикет", 1, 1, 1, 0)
                                                        Catch ex2 As Exception
                                                            MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                                                            GoTo vixod
                                                        End Try
                                                    End Try
                                                End Try
                                                Try
                                                    insertionpoint.layer = "ВЛ_Пикет"
                                                    tip = insertionpoint.GetAttributes
                                                    insertionpointBLOCK1 = insertionpoint.GetDynamicBlockProperties
                                                    tip(0).Textstring = TEKST & jj1
                                                    ' The block's rotation parameter is the span
                                                    ' direction minus a quarter turn (π/2), so the mark
                                                    ' stands across the line.
                                                    insertionpointBLOCK1(1).value = UGOL1 - 1.5707963267948966
                                                Catch
                                                End Try
                                            End If
                                        Catch
                                        End Try
                                        ' Each picket distance jj2 reached by the span's end is
                                        ' placed on this span. The 1e-6 margin keeps a picket that
                                        ' falls exactly on the next pole from being lost to
                                        ' rounding.
                                        If rasstoyanie >= jj2 - 0.000001 Then
                                            While rasstoyanie >= jj2 - 0.000001
                                                Dim raznost As Double = 0
                                                raznost = rasstoyanie - jj2
                                                ' raznost is how far the span end lies past the
                                                ' picket, so the point sits at fraction (length -
                                                ' raznost) / length along the span. Example: start
                                                ' 250, span 120 gives end 370 and jj2 300, so
                                                ' raznost 70 and the point is 50 units from the
                                                ' pole.
                                                arrTable(0) = (ins2(0) - ins1(0)) * (rasstojanie - raznost) / rasstojanie + ins1(0)
                                                arrTable(1) = (ins2(1) - ins1(1)) * (rasstojanie - raznost) / rasstojanie + ins1(1)
                                                arrTable(2) = 0
                                                jj1 += 1
                                                Dim insertionpoint As Object = Nothing
                                                Try
                                                    insertionpoint = Activdoc.ModelSpace.InsertBlock(arrTable, "Пикет", 1, 1, 1, 0)
                                                Catch ex As Exception
                                                    Try
                                                        InsertBlock1()
                                                        insertionpoint = Activdoc.ModelSpace.InsertBlock(arrTable, "Пикет", 1, 1, 1, 0)
                                                    Catch ex11 As Exception
                                                        Try
                                                            insertionpoint = Activdoc.ModelSpace.InsertBlock(arrTable, "Пикет", 1, 1, 1, 0)
                                                        Catch ex2 As Exception
                                                            MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                                                            GoTo vixod
                                                        End Try
                                                    End Try
                                                End Try
                                                Try
                                                    insertionpoint.layer = "ВЛ_Пикет"
                                                    tip = insertionpoint.GetAttributes
                                                    insertionpointBLOCK1 = insertionpoint.GetDynamicBlockProperties
                                                    tip(0).Textstring = TEKST & jj1
                                                    insertionpointBLOCK1(1).value = UGOL1 - 1.5707963267948966
                                                Catch ey As Exception
                                                End Try
                                                ' The next picket is one spacing further on; with
                                                ' the example above jj2 becomes 400, past 370, so
                                                ' the loop ends for this span.
                                                jj2 += PICKETL * MASHTAB
                                            End While
                                        End If
                                    Else
                                        ' A span shown as only its pole gets no pickets, but those it
                                        ' passes are counted, so they are not put on the next span.
                                        While rasstoyanie >= jj2 - 0.000001
                                            jj1 += 1
                                            jj2 += PICKETL * MASHTAB
                                        End While
                                    End If
                                    ZAPUSKPAM = 1
                                End If
                            End If
                        Next
                    End If
                    ' A route with no matching main-line rows, for example all filtered out by the
                    ' range, gets a message and is skipped without counting as success.
                    If ZAPUSKPAM = 0 Then MsgBox("НЕ обнаружена линия: " & arrlinii(isslin), vbInformation + vbSystemModal, "Сообщение") : GoTo vixod1
                    rab13 = 1
                    ' The zoom window is the bounding box of the poles seen. Only when both
                    ' extents are zero, as with a single pole, is a 60-unit square centred on it
                    ' used instead.
                    If Not (xmin = xmax) Or Not (ymin = ymax) Then
                        ins1(0) = xmin
                        ins1(1) = ymin
                        ins2(0) = xmax
                        ins2(1) = ymax
                    Else
                        ins1(0) = xmin - 30
                        ins1(1) = ymin - 30
                        ins2(0) = ins1(0) + 60
                        ins2(1) = ins1(1) + 60
                    End If
vixod1:
                    ' After a pick-based run or a run over several routes, the grid is emptied and
                    ' OKOF reset, so the next route or run reloads its rows. A single route in
                    ' whole-route mode keeps its rows for reuse.
                    If RadioButton4.Checked = True Or arrlinii.Length > 1 Then DataGridView10.RowCount = 0 : OKOF = 0
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            ' rab13 is set once any route got through its rows, so the zoom and success message
            ' appear once, after all routes.
            If rab13 = 1 Then
                Try
                    Activdoc.Application.ZoomWindow(ins1, ins2)
                Catch ed As Exception
                End Try
                MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
            End If
        Catch
        End Try
        GoTo vixod
' Reached by the early exits and the normal end: it shows the toolbar buttons hidden during
' processing and hides and zeroes the progress bar.
vixod:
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
