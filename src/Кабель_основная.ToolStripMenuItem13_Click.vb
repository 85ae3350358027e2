' Builds polylines along cable route axes in the active CAD drawing from rows of DataGridView2
' when the menu item is clicked. It first checks the CAD connection and the form state, then reads
' the chosen mode: a point-number range, a coupling range, or objects picked on screen. For each
' line name in Namelinii it fills or reuses the table, warns about repeated supports, filters rows
' by range and by the ComboBox3 type, and collects their coordinates into one flat vertex array.
' Each line becomes a model-space polyline, and the handles are gathered so the new polylines can
' be selected and the view zoomed to their combined bounds. Label 222 ends one line's iteration,
' and every path finally reaches label 111, which restores the toolbar and progress bar.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Linq

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The guard checks run in order, and each failed check shows an error and jumps to 111. An
    ''' exception thrown inside most guard Try blocks is caught and ignored, so that check is passed
    ''' over instead of stopping the command.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Dim messageText As String, captionText As String
        Dim buttons As MsgBoxStyle, response As MsgBoxResult
        ' Only AutoCAD is re-attached here; for the other CAD programs the AcadApp and Activdoc
        ' already set on the form are used as they are.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no running instance is registered, which lands in
                ' the Catch and aborts the command.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True

            Catch
                MsgBox("Не запущен AutoCAD!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End Try

            Try
                ' IsQuiescent is False while a command is running, and adding entities or sending
                ' commands then would clash with it. If the state query itself throws, the check
                ' is passed over.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 0 + 16 + 4096, "Ошибка")
                    GoTo 111
                End If
            Catch ex As Exception

            End Try

        End If

        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try

        Try
            ' In VB And binds tighter than Or, so this reads as (no name and linii = 0) or the
            ' combo still shows the processing text.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try

        Try
            ' A red status label is how the form marks that the active drawing is no longer
            ' ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", 0 + 16 + 4096, "Ошибка")
                GoTo 111
            End If
        Catch ex As Exception

        End Try

        ' In point mode at least one of the two boxes must be filled; an empty box leaves that end
        ' of the range open (see below).
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", 0 + 16 + 4096, "Ошибка")
            GoTo 111
        End If

        If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", 0 + 16 + 4096, "Ошибка")
            GoTo 111
        End If


        messageText = "Вы уверены, что хотите ПОСТРОИТЬ полилинию по оси трассы???"
        buttons = MsgBoxStyle.YesNoCancel
        captionText = "Сообщение"
        response = MsgBox(messageText, buttons + 32 + TopMostMsg, captionText)
        ' Only Yes continues; every other answer goes to the common exit.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            GoTo 111
        End If

        Dim P1() As String
        Dim p2() As String
        ' pp = 1 switches the row filter to range mode, where NP1..NP2 is an inclusive range
        ' compared with column 3 of DataGridView2.
        Dim pp As Integer = 0

        Dim NP1 As Integer = 0
        Dim NP2 As Integer = 0

        Try
            If RadioButton2.Checked = True And linii = 0 Then
                pp = 1
                Dim lr As String = ""

                If TextBox49.Text = "" Then
                    NP1 = 0
                Else
                    lr = TextBox49.Text
                    ' The regex pulls the digit runs out of the text, so "12/3" gives {"12","3"};
                    ' the strings are converted to numbers implicitly below.
                    P1 = (From М As Match In Regex.Matches(lr, "[0-9]+(\[0-9]+)?") Select М.Groups(0).Value).ToArray

                    If P1.Length = 1 Then
                        ' A number is encoded as the first part times 10000 plus the second, e.g.
                        ' "12" becomes 120000 and "12/3" becomes 120003. Text with three or more
                        ' digit runs leaves the value at 0.
                        NP1 = P1(0) * 10000
                    End If
                    If P1.Length = 2 Then
                        NP1 = P1(0) * 10000 + P1(1)
                    End If
                End If

                If TextBox50.Text = "" Then
                    ' An empty end box gives 100000000, which is above any encoded number whose
                    ' first part is below 10000, so the range has no upper end.
                    NP2 = 100000000
                Else
                    lr = TextBox50.Text
                    p2 = (From М As Match In Regex.Matches(lr, "[0-9]+(\[0-9]+)?") Select М.Groups(0).Value).ToArray

                    If p2.Length = 1 Then
                        NP2 = p2(0) * 10000
                    End If
                    If p2.Length = 2 Then
                        NP2 = p2(0) * 10000 + p2(1)
                    End If
                End If

                If NP1 > NP2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", 0 + 16 + 4096, "Ошибка")
                    GoTo 111
                End If
            End If
        Catch ex As Exception

        End Try

        Dim objectX As Object = Nothing
        If RadioButton4.Checked = True Then
            Try
                Dim processes As Process = New Process()
                If progIDstr = "AutoCAD.Application" Then
                    ' GetProcessesByName(...)(0) throws when no such process exists, and for
                    ' NanoCAD the name "ncad" is tried before "nano". Any failure only skips
                    ' bringing the CAD window to the front.
                    processes = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        processes = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        processes = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    processes = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(processes.MainWindowHandle)
            Catch ex As Exception

            End Try
            Try
                MsgBox("Выберите кабельную линию в файле!", 0 + 64 + 4096, "Сообщение")
            Catch ex As Exception

            End Try
            Dim items As Object = Nothing
            Dim colls As Object = Nothing
            Try
                colls = Activdoc.SelectionSets
                ' A "Dorlalin" set left over from an earlier run is deleted first, because adding
                ' a selection set with a name that already exists fails.
                For Each items In colls
                    If items.Name = "Dorlalin" Then
                        items.Delete()
                        Exit For
                    End If
                Next

                Dim GCodes(0) As Int16
                Dim GData(0) As Object
                ' Filter group code 0 is the entity type, so only INSERT (block reference) objects
                ' can be picked.
                GCodes(0) = 0 : GData(0) = "insert"
                'Выбираем пользовательские объекты
                objectX = Activdoc.SelectionSets.Add("Dorlalin")
                objectX.SelectOnScreen(GCodes, GData)
                If objectX.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", 0 + 64 + 4096, "Сообщение")
                    GoTo 111
                End If
            Catch ex As Exception
                ' Any COM failure during on-screen selection aborts the whole command.
                GoTo 111
            End Try
        End If

        Dim нашлиTABLE As Integer = 0
        Dim handels As String = ""
        Dim threadB(2) As Double
        Dim threadE(2) As Double
        ' The bounds start at extreme values and are declared outside the per-line loop, so the
        ' zoom window covers every line drawn in this run.
        Dim minX As Double = 1000000000
        Dim maxX As Double = -100000000
        Dim minY As Double = 1000000000
        Dim maxY As Double = -100000000

        Try
            If Namelinii <> "" Then
                ' Namelinii holds one or more line names separated by "^", and each is processed
                ' in turn.
                Dim Mline() As String = Namelinii.Split("^")
                For kliniiN = 0 To Mline.Length - 1
                    Dim Lodd As String = ""
                    Dim Lsot As String = ""
                    ' arrX is a flat x,y,z buffer. Colllenia counts the filled doubles and grows
                    ' only in steps of 3.
                    Dim arrX(50000) As Double
                    Dim Colllenia As Integer = 0
                    Dim GoodStol As Integer = 0

                    Try
                        ' OKOF = 0 means DataGridView2 must be filled for this line; in
                        ' screen-pick mode the picked objects are passed in. Setting OKOF to 1
                        ' lets the table be reused until it is reset at 222.
                        If OKOF = 0 Then        'новый проект
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBtab(Mline(kliniiN), objectX)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVtab(Mline(kliniiN))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            'старый проект - проверяем
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For d = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(d).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' A row's column 2 name is recorded when a later row has the same column 3
                        ' value. The last row is not a starting point, since no rows follow it.
                        ' Names are kept wrapped in spaces so Contains matches only whole names,
                        ' e.g. " 5 " does not match inside " 15 ".
                        For i = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex <= 0 Then
                                If Lodd.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                    For ip = i + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ip).Value Then
                                            Lodd = Lodd + " " + DataGridView2.Item(2, i).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' With a type chosen, column 18 holds "^"-separated entries whose
                                ' part before "*" is a type name. Only rows having an entry of
                                ' that type are checked, and the search stops at the first match.
                                Dim ssw() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                For k = 0 To ssw.Length - 1
                                    Dim ssw1() As String = ssw(k).Split("*")
                                    If ssw1(0) = ComboBox3.Text Then
                                        If Lodd.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                            For ip = i + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ip).Value Then
                                                    Lodd = Lodd + " " + DataGridView2.Item(2, i).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                        Next
                        If Lodd <> "" Then
                            Lodd = "На трассе: " & Mline(kliniiN) & "-одинаковые опоры №:" & Lodd
                            messageText = Lodd & vbCr & "Продолжить???"
                            captionText = "Сообщение"
                            ' buttons still holds YesNoCancel from the first prompt. Declining
                            ' goes to 222, which skips drawing this line while the remaining lines
                            ' are still processed.
                            response = MsgBox(messageText, buttons + 32 + TopMostMsg, captionText)
                            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                GoTo 222


                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' In coupling mode NP1 and NP2 are taken from column 3 of the rows whose
                        ' column 6 is "Муфта" and whose number equals the text in a box.
                        If RadioButton3.Checked = True Then
                            pp = 1
                            NP2 = 100000000
                            NP1 = 0
                            Dim ggrr As Double = 0
                            Dim ggrr2 As Double = 0
                            ' An empty box counts as already found and keeps its open default, 0
                            ' for the start and 100000000 for the end.
                            If TextBox49.Text = "" Then
                                ggrr = 1
                            End If
                            If TextBox50.Text = "" Then
                                ggrr2 = 1
                            End If

                            For i = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, i).Value = "Муфта" Then
                                    Dim lr As String = ""
                                    P1 = (From М As Match In Regex.Matches(DataGridView2.Item(14, i).Value, "[0-9]+(\[0-9]+)?") Select М.Groups(0).Value).ToArray

                                    If P1.Length <> 0 Then
                                        ' lr is the column 14 text from its first digit run to the
                                        ' end, e.g. "М 12/3" gives "12/3", and it must equal the
                                        ' box text exactly. Without digits lr stays empty and
                                        ' never matches a filled box.
                                        lr = DataGridView2.Item(14, i).Value.ToString.Remove(0, (DataGridView2.Item(14, i).Value.ToString.IndexOf(P1(0))))
                                    End If

                                    If TextBox49.Text <> "" And lr = TextBox49.Text Then
                                        NP1 = DataGridView2.Item(3, i).Value
                                        ggrr = 1
                                    End If

                                    If TextBox50.Text <> "" And lr = TextBox50.Text Then
                                        NP2 = DataGridView2.Item(3, i).Value
                                        ggrr2 = 1
                                    End If
                                    If ggrr = 1 And ggrr2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next

                            ' A filled box with no matching coupling aborts the whole command, not
                            ' just this line.
                            If ggrr = 0 Or ggrr2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", 0 + 16 + 4096, "Ошибка")
                                GoTo 111
                            End If

                            If NP1 > NP2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", 0 + 16 + 4096, "Ошибка")
                                GoTo 111
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    If DataGridView2.RowCount <> 0 Then
                        For i = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()

                            Dim gogo2 As Integer = 0

                            ' In range mode a row must not be the "-//-" placeholder and its
                            ' column 3 value must lie within NP1..NP2 inclusive. The type filter
                            ' then applies in both modes.
                            If pp = 1 Then
                                If DataGridView2.Item(2, i).Value <> "-//-" Then
                                    If NP1 <= DataGridView2.Item(3, i).Value And NP2 >= DataGridView2.Item(3, i).Value Then
                                        If ComboBox3.Items.Count = 0 Then
                                            gogo2 = 1
                                        ElseIf ComboBox3.SelectedIndex <= 0 Then
                                            gogo2 = 1
                                        Else
                                            Dim ssw() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                            For k = 0 To ssw.Length - 1
                                                Dim ssw1() As String = ssw(k).Split("*")
                                                If ssw1(0) = ComboBox3.Text Then
                                                    gogo2 = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            Else
                                ' An empty ComboBox3, its first item (index 0) or no selection
                                ' (-1) accepts every row.
                                If ComboBox3.Items.Count = 0 Then
                                    gogo2 = 1
                                ElseIf ComboBox3.SelectedIndex <= 0 Then
                                    gogo2 = 1
                                Else
                                    Dim ssw() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                    For k = 0 To ssw.Length - 1
                                        Dim ssw1() As String = ssw(k).Split("*")
                                        If ssw1(0) = ComboBox3.Text Then
                                            gogo2 = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            If gogo2 = 1 Then
                                Dim koordi = Nothing
                                ' Column 12 holds a coordinate array; index 0 is X and index 1 is
                                ' Y.
                                koordi = DataGridView2.Item(12, i).Value
                                If koordi(0) > maxX Then
                                    maxX = koordi(0)
                                End If
                                If koordi(0) < minX Then
                                    minX = koordi(0)
                                End If
                                If koordi(1) > maxY Then
                                    maxY = koordi(1)
                                End If
                                If koordi(1) < minY Then
                                    minY = koordi(1)
                                End If
                                If Colllenia <> 0 Then
                                    ' A vertex with the same X and Y as the previous vertex is
                                    ' skipped. For example, rows at (5,7), (5,7), (9,7) give 6
                                    ' doubles, that is two vertices, and Z is always 0.
                                    If arrX(Colllenia - 3) <> koordi(0) Or arrX(Colllenia - 2) <> koordi(1) Then
                                        arrX(Colllenia) = koordi(0)
                                        arrX(Colllenia + 1) = koordi(1)
                                        arrX(Colllenia + 2) = 0
                                        Colllenia = Colllenia + 3
                                    End If
                                Else
                                    arrX(Colllenia) = koordi(0)
                                    arrX(Colllenia + 1) = koordi(1)
                                    arrX(Colllenia + 2) = 0
                                    Colllenia = Colllenia + 3
                                End If
                                ' GoodStol records that at least one row passed the filter, even
                                ' if all of its points collapse into one vertex.
                                GoodStol = 1
                            End If

                        Next
                    End If

                    If GoodStol = 0 Then
                        MsgBox("НЕ обнаружена линия: " & Mline(kliniiN), 0 + 64 + 4096, "Сообщение")
                        GoTo 222

                    End If

                    ' The buffer is trimmed to the filled length. A single vertex leaves 3
                    ' doubles, below 4, so a line needs at least two distinct consecutive points.
                    ReDim Preserve arrX(Colllenia - 1)
                    If arrX.Length < 4 Then 'точки, из которых 0 и 1 не рисуем
                        MsgBox("Менее двух точек на линии: " & Mline(kliniiN), 0 + 64 + 4096, "Сообщение")
                        GoTo 222
                    Else
                        нашлиTABLE = 1
                    End If

                    ' AddPolyline takes the flat array of 3D coordinates, and the result is put on
                    ' layer "0".
                    Dim pline2 As Object = Activdoc.ModelSpace.AddPolyline(arrX)
                    pline2.Layer = "0"
                    If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            ' Each handle becomes a LISP (handent "...") expression followed by a
                            ' carriage return, so the _SELECT command sent below evaluates it as
                            ' one object pick.
                            handels = handels & "(handent " + ControlChars.Quote & pline2.Handle & ControlChars.Quote & ")" & Chr(13) 'Символ переноса строки 
                        Catch ex As Exception

                        End Try
                    End If
                    Try
                        If progIDstr = "NanoCAD.Application" Then
                            pline2.Highlight(True)
                        End If
                    Catch ex As Exception

                    End Try

                    ' A set of points that is not a single point is zoomed to its exact bounds. A
                    ' single point (100,200) gives the window (70,170)-(130,230).
                    If minX <> maxX Or minY <> maxY Then
                        threadB(0) = minX
                        threadB(1) = minY
                        threadE(0) = maxX
                        threadE(1) = maxY
                    Else 'zoom окно 30
                        threadB(0) = minX - 30
                        threadB(1) = minY - 30
                        threadE(0) = threadB(0) + 60
                        threadE(1) = threadB(1) + 60
                    End If

222:
                    ' In screen-pick mode or with several lines, the table holds only the current
                    ' line's rows. It is therefore cleared and OKOF reset so the next iteration
                    ' rebuilds it, and this also runs after skips via GoTo 222.
                    If RadioButton4.Checked = True Or Mline.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception

        End Try

        ' Selection, zoom and the success message happen only if at least one polyline was
        ' created.
        If нашлиTABLE = 1 Then
            If progIDstr = "AutoCAD.Application" Then
                Try
                    Dim objVar As Object = Activdoc.GetVariable("PICKADD")
                    ' PICKADD 2 adds each pick to the current selection set and keeps the objects
                    ' selected after SELECT ends, so the new polylines stay selected.
                    If objVar <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If

                Catch ex As Exception
                End Try

                Try
                    ' _SELECT starts object picking, each handent line picks one polyline, and the
                    ' final two returns end the prompt.
                    Activdoc.SendCommand("_SELECT" & Chr(13) & handels & Chr(13) & Chr(13))
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                ' Two Escape characters cancel any pending command before the selection is sent.
                Activdoc.SendCommand(Chr(27) & Chr(27))
                Activdoc.SendCommand("_SELECT" & Chr(13) & handels & Chr(13) & Chr(13))
            End If

            Try
                ' threadB and threadE are the lower-left and upper-right corners worked out from
                ' the bounds of all drawn lines.
                Activdoc.Application.ZoomWindow(threadB, threadE)
            Catch ex As Exception

            End Try

            MsgBox("Команда выполнена УСПЕШНО!!!", 0 + 64 + 4096, "Сообщение")
        End If

111:
        ' Label 111 is where all paths finish. The toolbar items hidden during processing become
        ' visible again, and the progress bar is hidden and reset.
        For d = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(d).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub


End Class
