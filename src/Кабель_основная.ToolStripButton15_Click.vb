' Builds a cable route in the running CAD drawing by walking the vertices of a polyline the user
' picks and drawing one piece per segment. It first attaches to AutoCAD and checks it is idle
' (only when progIDstr names AutoCAD), asks for confirmation, validates the form inputs and drops
' DataGridView1 rows with an empty second column. It then hides itself and brings the CAD window
' forward. After the pick it starts Task_A on a background STA thread and waits for F2 to become
' visible; while drawing, F2 turning invisible is read as a cancel. Each segment is passed to
' RISOVANIEPol together with the shared TN, Activdoc and starBlock. Every exit path goes through
' the Finish label, which stops trd, hides Form4 and shows this form again.
Partial Public Class Кабель_основная
    Inherits Form

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            ' Only the AutoCAD path attaches to a live instance here; for any other progIDstr
            ' value the existing AcadApp and Activdoc are used as they stand.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = Marshal.GetActiveObject(ProgId:=progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End Try
                Try
                    ' IsQuiescent is False while AutoCAD is running a command. An error from this
                    ' check is swallowed, so the build goes ahead.
                    If AcadApp.GetAcadState().IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Finish
                    End If
                Catch ex As Exception

                End Try
            End If
            Dim Message, Title As String
            Dim Style As MsgBoxStyle
            Dim Response As MsgBoxResult
            Message = "Вы уверены, что хотите построить трассу КЛ по полилинии???"
            Style = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            Response = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            ' A YesNoCancel box returns only Yes, No or Cancel, so every answer except Yes leaves
            ' through Finish.
            If Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Or Response = MsgBoxResult.No Then
                GoTo Finish
            End If
            If TextBox1.Text = "" Then
                MsgBox("Заполни ИМЯ линии/трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End If
            Try
                ' The "0" test compares text literally, so an entry such as "0.0" or " 0" passes
                ' validation.
                If CheckBox1.Checked = True And (TextBox4.Text = "" Or TextBox4.Text = "0") Then
                    MsgBox("Заполни расстояние между линиями!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
                If CheckBox3.Checked = True And (TextBox5.Text = "" Or TextBox5.Text = "0") Then
                    MsgBox("Заполни расстояние между линиями!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
                If CheckBox4.Checked = True And (TextBox7.Text = "" Or TextBox7.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
                If CheckBox5.Checked = True And (TextBox6.Text = "" Or TextBox6.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
                If CheckBox6.Checked = True And (TextBox8.Text = "" Or TextBox8.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
            Try
                ' This length is required only when CheckBox7 is ticked; it later sets the
                ' progress bar maximum.
                If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                    MsgBox("Установи максимальную длину участка КЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
            Try
                ' A radius is demanded for every ComboBox1 choice except index 0, and also when
                ' nothing is selected (index -1).
                If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                    MsgBox("Установи радиус КЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
            Try
                Try
                    If DataGridView1.RowCount > 0 Then
                        ' Rows are visited from the end so that RemoveAt does not shift rows still
                        ' to be checked. The uncommitted new-row placeholder is never removed.
                        For i = DataGridView1.RowCount - 1 To 0 Step -1
                            If Not DataGridView1.Rows(i).IsNewRow AndAlso (DataGridView1.Item(1, i).Value = "" Or DataGridView1.Item(1, i).Value = Nothing) Then
                                DataGridView1.Rows.RemoveAt(i)
                            End If
                        Next
                        ' Clearing the current cell and the selection keeps no reference to a row
                        ' that has just been removed.
                        DataGridView1.CurrentCell = Nothing

                        DataGridView1.ClearSelection()
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            Try
                Dim objProcess As New Process
                ' The first process named acad or nano is brought to the front. If no such process
                ' exists, the index throws and the error is ignored, so the window simply stays
                ' behind.
                If progIDstr = "AutoCAD.Application" Then
                    objProcess = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    objProcess = Process.GetProcessesByName("nano")(0)
                End If
                SetForegroundWindow(objProcess.MainWindowHandle)
            Catch ex As Exception

            End Try
            ' The form stays hidden while the user picks in CAD; the Finish block shows it again.
            Me.Hide()

            Dim ent As Object = New Object()
            Dim ptSP As Double() = New Double(2) {}
            Dim ptZP As Double() = New Double(2) {}
            Dim STR As String = ""

            Dim ptZP1 As Double() = New Double(2) {}
            Dim ptZP2 As Double() = New Double(2) {}
            Dim ptZP3 As Double() = New Double(2) {}
            Try
                If progIDstr = "AutoCAD.Application" Then
                    Dim optSP1 = Nothing
                    ' GetEntity returns the picked object in ent and the pick point in optSP1. If
                    ' the user cancels, the error is swallowed and ent stays a plain Object.
                    Activdoc.Utility.GetEntity(ent, optSP1, "Выберите полилинию!!!")
                    ptSP = optSP1
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Dim optSP = Nothing
                    ptZP2 = Nothing
                    ' On the NanoCAD path the picked object comes back in the first argument and
                    ' is copied into ent.
                    Activdoc.Utility.GetEntity(optSP, ptZP2, "Выберите полилинию!!!")
                    ent = optSP
                End If
            Catch ex As Exception

            End Try
            Dim D1 = ent

            ' A late-bound ObjectName on a plain Object throws here. That sends a cancelled or
            ' failed pick to the outer Catch and its "select a polyline" toast.
            Dim objName As String = D1.ObjectName
            ' Only lightweight polylines and old-style 2D polylines are processed; any other
            ' entity gets a toast and exits.
            If objName = "AcDbPolyline" Or objName = "AcDb2dPolyline" Then
                Form4.Show()
                Try
                    ptZP2(0) = 0.0
                    ptZP2(1) = 0.0
                    ptZP3(0) = 10.0
                    ptZP3(1) = 10.0
                    ' The view is zoomed to the 0,0–10,10 window while drawing. The last step of
                    ' the build zooms back onto the route.
                    Activdoc.Application.ZoomWindow(ptZP2, ptZP3)
                Catch ex As Exception

                End Try
                ' A lightweight polyline's Coordinates is a flat x,y list, while a 2D polyline's
                ' is x,y,z. This is why the two branches below step by 2 and by 3.
                Dim coord As Double() = D1.Coordinates
                F2 = Nothing
                ' F2 is cleared before Task_A starts so that the polling loop below waits for a
                ' fresh instance. The thread must be STA to host UI.
                trd = New Threading.Thread(AddressOf Task_A)
                trd.IsBackground = True
                trd.SetApartmentState(Threading.ApartmentState.STA)
                trd.Start()
                Try
                    ' This loop spins up to 10,000,001 times without sleeping, while F2 is Nothing
                    ' or still hidden. If F2 never shows, the loop just ends and drawing
                    ' continues.
                    For l = 0 To 10000000
                        Try
                            If F2.Visible = True Then
                                Exit For
                            End If
                        Catch ex As Exception

                        End Try

                    Next
                Catch ex As Exception

                End Try
                If objName = "AcDbPolyline" Then
                    Form4.ProgressBar1.Value = 0
                    Form4.ProgressBar1.Minimum = 0
                    Form4.ProgressBar1.Visible = True
                    Dim max As Integer = 0
                    If CheckBox7.Checked = True Then
                        Try
                            ' Expected segment count is the polyline length divided by the maximum
                            ' segment length, rounded by CInt. For example, 1234 / 100 = 12.34
                            ' becomes 12. A blank or non-numeric entry leaves max at 0.
                            max = CInt(ent.Length / CDbl(TextBox11.Text))
                        Catch ex As Exception

                        End Try
                    End If
                    If max = 0 Then
                        ' With no length limit the bar counts vertices: 10 coordinates give 5
                        ' steps.
                        Form4.ProgressBar1.Maximum = CInt(coord.Length / 2)
                    Else
                        Form4.ProgressBar1.Maximum = Convert.ToInt32(Math.Truncate(CDec(max)))
                    End If
                    Form4.ProgressBar1.Step = 1
                    ' i is the index of each vertex's X value. Each pass draws from vertex i (TN)
                    ' toward the next vertex (ptZP1).
                    For i = 0 To coord.Length - 1 Step 2

                        Form4.ProgressBar1.PerformStep()
                        Try
                            Try
                                If F2.Visible = False Then
                                    Try
                                        ' rng.Next(2000, 2000) always returns 2000, because
                                        ' Random.Next with equal bounds returns that bound; the
                                        ' toast height is likewise always 100.
                                        Dim toast = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                        toast.Show()
                                    Catch ex As Exception

                                    End Try
                                    GoTo Finish
                                End If

                            Catch ex As Exception

                            End Try
                            ' The last vertex has no successor. Its target is the last segment
                            ' extended 10 units past the end. For example, with previous vertex
                            ' (0,0) and last vertex (30,40), RRR is 50, the factor is 60/50 = 1.2,
                            ' and ptZP1 becomes (36,48).
                            If i = coord.Length - 2 Then
                                TN(0) = coord(i)
                                TN(1) = coord(i + 1)
                                TN(2) = 0.0

                                ptZP2(0) = coord(coord.Length - 4)
                                ptZP2(1) = coord(coord.Length - 3)
                                ptZP3(0) = coord(coord.Length - 2)
                                ptZP3(1) = coord(coord.Length - 1)
                                Dim RRR = Math.Sqrt((ptZP2(0) - ptZP3(0)) * (ptZP2(0) - ptZP3(0)) + (ptZP2(1) - ptZP3(1)) * (ptZP2(1) - ptZP3(1)))
                                ptZP1(0) = ptZP2(0) + (ptZP3(0) - ptZP2(0)) * (RRR + 10.0) / RRR
                                ptZP1(1) = ptZP2(1) + (ptZP3(1) - ptZP2(1)) * (RRR + 10.0) / RRR
                                ptZP1(2) = 0.0
                            Else
                                TN(0) = coord(i)
                                TN(1) = coord(i + 1)
                                TN(2) = 0.0
                                ptZP1(0) = coord(i + 2)
                                ptZP1(1) = coord(i + 3)
                                ptZP1(2) = 0.0

                            End If

                            ' Segments are drawn only for AutoCAD; on other platforms the loop
                            ' runs without drawing. STR is "" for the first segment and "1" for
                            ' every later one.
                            If progIDstr = "AutoCAD.Application" Then
                                If i = 0 Then
                                    STR = ""
                                Else
                                    STR = "1"
                                End If
                                RISOVANIEPol(Activdoc, TN, ptZP1, STR, starBlock)
                            End If
                        Catch ex As Exception
                            ' The first drawing error stops the whole walk. Segments drawn before
                            ' it stay in the drawing.
                            MsgBox("Ошибка при построении трассы: " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Finish
                        End Try
                    Next
                    ' The final zoom window runs from the first vertex to the last, not around the
                    ' polyline's bounds. A route that loops back can therefore end up largely
                    ' off-screen.
                    ptZP2(0) = coord(0)
                    ptZP2(1) = coord(1)
                    ptZP3(0) = coord(coord.Length - 2)
                    ptZP3(1) = coord(coord.Length - 1)
                Else
                    Form4.ProgressBar1.Value = 0
                    Form4.ProgressBar1.Minimum = 0
                    Form4.ProgressBar1.Visible = True
                    Dim max As Integer = 0
                    If CheckBox7.Checked = True Then
                        Try
                            max = CInt(ent.Length / CDbl(TextBox11.Text))
                        Catch ex As Exception

                        End Try
                    End If
                    If max = 0 Then
                        ' Each 2D polyline vertex takes three coordinates, so 12 values give 4
                        ' steps.
                        Form4.ProgressBar1.Maximum = CInt(coord.Length / 3)
                    Else
                        Form4.ProgressBar1.Maximum = Convert.ToInt32(Math.Truncate(CDec(max)))
                    End If
                    Form4.ProgressBar1.Step = 1
                    ' RIS is reset before the 2D walk; the lightweight branch leaves it untouched.
                    RIS = 0
                    ' The Z value at coord(i + 2) is skipped; every point is drawn with Z = 0.
                    For i = 0 To coord.Length - 1 Step 3
                        Try
                            If F2.Visible = False Then
                                Try
                                    Dim toast = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                    toast.Show()
                                Catch ex As Exception

                                End Try
                                GoTo Finish
                            End If

                        Catch ex As Exception

                        End Try
                        Try
                            ' The previous vertex's X,Y sit at Length-6 and Length-5, and the last
                            ' vertex's at Length-3 and Length-2. The same 10-unit extension as
                            ' above is applied.
                            If i = coord.Length - 3 Then
                                TN(0) = coord(i)
                                TN(1) = coord(i + 1)
                                TN(2) = 0.0

                                ptZP2(0) = coord(coord.Length - 6)
                                ptZP2(1) = coord(coord.Length - 5)
                                ptZP3(0) = coord(coord.Length - 3)
                                ptZP3(1) = coord(coord.Length - 2)
                                Dim RRR = Math.Sqrt((ptZP2(0) - ptZP3(0)) * (ptZP2(0) - ptZP3(0)) + (ptZP2(1) - ptZP3(1)) * (ptZP2(1) - ptZP3(1)))
                                ptZP1(0) = ptZP2(0) + (ptZP3(0) - ptZP2(0)) * (RRR + 10.0) / RRR
                                ptZP1(1) = ptZP2(1) + (ptZP3(1) - ptZP2(1)) * (RRR + 10.0) / RRR
                                ptZP1(2) = 0.0
                            Else
                                TN(0) = coord(i)
                                TN(1) = coord(i + 1)
                                TN(2) = 0.0
                                ptZP1(0) = coord(i + 3)
                                ptZP1(1) = coord(i + 4)
                                ptZP1(2) = 0.0

                            End If

                            If progIDstr = "AutoCAD.Application" Then
                                If i = 0 Then
                                    STR = ""
                                Else
                                    STR = "1"
                                End If
                                RISOVANIEPol(Activdoc, TN, ptZP1, STR, starBlock)
                            End If
                        Catch ex As Exception
                            MsgBox("Ошибка при построении трассы: " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Finish
                        End Try
                    Next
                    ptZP2(0) = coord(0)
                    ptZP2(1) = coord(1)
                    ptZP3(0) = coord(coord.Length - 3)
                    ptZP3(1) = coord(coord.Length - 2)
                End If
                Try
                    Dim props As Object
                    props = starBlock.GetDynamicBlockProperties
                    ' Dynamic property index 8 of whatever starBlock holds after the loop is set
                    ' to "15) Точка". starBlock is then released so that the next run starts
                    ' clean. If it is Nothing, the error is swallowed.
                    props.item(8).value = "15) Точка"
                    starBlock.Update()
                    starBlock = Nothing
                Catch ex As Exception

                End Try
                Try
                    Dim Command As String = "_REGEN"
                    ' The trailing carriage return makes AutoCAD execute _REGEN as if Enter had
                    ' been pressed.
                    Activdoc.SendCommand(Command & vbCr)
                Catch ex As Exception

                End Try
                Activdoc.Application.ZoomWindow(ptZP2, ptZP3)

                Try
                    ' The progress thread is stopped before the success message so that F2 does
                    ' not outlive the build; any error from Abort is ignored.
                    trd.Abort()
                Catch ex As Exception

                End Try
                Form4.Hide()
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            Else
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try

                GoTo Finish
            End If
        Catch ex As Exception
            ' Any error not caught earlier, including a pick that returned no entity, ends here
            ' with the same "select a polyline" toast.
            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch

            End Try
        End Try
' Every exit path reaches this label: success, cancel, validation failure and errors alike.
' Aborting a thread that is Nothing or already ended just throws and is ignored, so this cleanup
' can run more than once.
Finish:
        Try
            trd.Abort()
        Catch ex As Exception

        End Try
        Form4.Hide()
        Me.Show()
    End Sub
End Class
