' Writes the edited pole rows from DataGridView1 back into the drawing open in a CAD program that
' is already running. The handler attaches over COM to AutoCAD, NanoCAD or BricsCAD, chosen by
' progIDstr, and checks that the program is idle. It asks the user to confirm, then syncs the
' scale and coefficient custom properties between the drawing and Form1. Next it starts Task_A on
' a background STA thread and waits for F2 to become visible; while the loop runs, a hidden F2
' means cancel. For each checked, visible row it finds the block by handle and rewrites its
' attributes, dynamic properties and layer. Every exit path goes through vixod, which aborts the
' thread and resets the progress bar and koff.
Imports System.Runtime.InteropServices
Imports System.Threading
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' k1 counts the rows to process and becomes the progress bar maximum; kk counts rows whose
    ''' block handle no longer resolves in the drawing.
    ''' </summary>
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        Dim k1 As Integer = 0
        Dim kk As Integer = 0


        ' koff stays 1 for the whole run and is set back to 0 at vixod on every exit path,
        ' including early ones.
        koff = 1


        ' Each CAD branch only attaches to an instance that is already running, because
        ' GetActiveObject never starts one. AutoCAD and BricsCAD report idleness through
        ' GetAcadState, and NanoCAD through GetState. If the idleness check itself throws, the
        ' exception is swallowed and the save continues.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo vixod
            End Try
            Try
                ' IsQuiescent is False while the CAD program is busy with a command, so writing to
                ' the drawing then is refused.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo vixod
                Else

                End If
            Catch ex As Exception



            End Try

        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo vixod
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo vixod
                Else

                End If
            Catch ex As Exception

            End Try

        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo vixod
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo vixod
                Else

                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' Activate throws once the document has been closed. The error text gets the file name
            ' by stripping the fixed prefix from the window title.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo vixod
        End Try


        Dim msg1 As String = "Вы уверены, что хотите сохранить" & Chr(13) & "изменения в ФАЙЛ???"
        Dim style_ As MsgBoxStyle = vbYesNoCancel
        Dim titl As String = "Сообщение"
        ' 32 adds the question icon to the Yes/No/Cancel style. Any answer other than No, Cancel,
        ' Abort or Ignore, in practice Yes, goes on to the save.
        Dim resp As MsgBoxResult = MsgBox(msg1, 32 + style_ + TopMostMsg, titl)
        If resp = vbNo Or resp = vbCancel Or resp = vbAbort Or resp = vbIgnore Then
            GoTo vixod
        End If

        ' MASHMOZHNO is 1 only while the Form1 controls below are filled from the drawing's custom
        ' properties, and it is set back to 0 afterwards.
        Form1.MASHMOZHNO = 1
        Try
            Dim valueA As String = ""
            ' GetCustomByKey throws when the key is missing, and the catch then creates the key
            ' from the combo's current text. The index maps to the scale: 0→10, 1→5, 2→2, 3→1,
            ' 4→0.5, 5→0.2. For example, a stored value matching the third item gives
            ' SelectedIndex 2 and MASHTAB 2.0. If the text matches no item, no branch fires and
            ' MASHTAB keeps its old value.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", valueA)
            Form1.ComboBox14.Text = valueA
            If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10.0
            If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5.0
            If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2.0
            If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1.0
            If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
            If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try
        Try
            Dim valueK As String = ""
            ' The drawing stores the coefficient with a dot as decimal separator and the text box
            ' shows a comma. The catch converts back to a dot when it creates a missing key.
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", valueK)
            Form1.TextBox16.Text = valueK.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try


        Form1.MASHMOZHNO = 0

        Try
            ' Uses the same condition as the main loop (column 1 checked and row visible), so the
            ' progress bar ends exactly full. An exception stops the count early but does not
            ' abort the save.
            For j11 As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                If DataGridView1.Item(1, j11).Value = True And DataGridView1.Rows(j11).Visible = True Then
                    k1 = k1 + 1
                End If
            Next
        Catch ex As Exception
        End Try

        With ToolStripProgressBar1
            .Visible = True
            .Minimum = 0
            .Maximum = k1
            .Value = 0
            .Step = 1
        End With
        ' Clearing F2 keeps the wait loop from seeing an old form. While F2 is Nothing, F2.Visible
        ' throws and the exception is swallowed, so the loop just keeps counting.
        F2 = Nothing
        trd = New Threading.Thread(AddressOf Task_A)


        trd.IsBackground = True
        ' The apartment state must be set before Start. It cannot be changed once the thread is
        ' running.
        trd.SetApartmentState(ApartmentState.STA)
        trd.Start()

        Try
            Dim kf As Integer = 0
            ' Busy-wait of at most about ten million passes. If F2 never appears, the loop ends
            ' anyway. The Visible check inside the main loop then throws, the exception is
            ' swallowed, and rows are processed without the cancel option.
            Do

                Try

                    If F2.Visible = True Then

                        Exit Do
                    End If
                Catch ex As Exception

                End Try


                kf = kf + 1
            Loop While kf <= 10000000
        Catch ex As Exception

        End Try


        Try

            Dim block As Object = Nothing
            Dim attr, xdata
            For j11 As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                Try


                    ' A hidden F2 means the user cancelled. Rows already written stay changed in
                    ' the drawing, and unresolved rows are not removed because the jump skips the
                    ' cleanup loop.
                    If F2.Visible = False Then

                        Try
                            ' rng.Next with equal bounds always returns that bound, so the toast
                            ' always gets 2000 and a height of 100.
                            Dim at11 As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                            at11.Show()

                        Catch ex As Exception

                        End Try
                        GoTo vixod
                    End If
                Catch ex As Exception

                End Try


                ' Same filter as the counting loop, so each PerformStep matches one counted row.
                If DataGridView1.Item(1, j11).Value = True And DataGridView1.Rows(j11).Visible = True Then

                    ToolStripProgressBar1.PerformStep()

                    Try

                        ' Idleness is checked again for every row, because the user can start a
                        ' command in the CAD program while the loop runs. A busy program ends the
                        ' whole save at vixod.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo vixod
                                Else

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                If AcadApp.GetState.IsQuiescent = False Then
                                    MsgBox("NanoCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo vixod
                                Else

                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("BricsCAD занят!!!", 0 + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo vixod
                                Else

                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' Column 0 holds the block's handle. If the handle no longer resolves (for
                        ' example, the block was erased), the cell turns black, kk grows and the
                        ' row is skipped. The cleanup loop after the main loop removes such rows.
                        block = Activdoc.HandleToObject(DataGridView1.Item(0, j11).Value)

                    Catch ex As Exception
                        DataGridView1.Item(0, j11).Style.BackColor = Color.Black
                        kk = kk + 1
                        Continue For
                    End Try
                    ' Attributes and dynamic properties are addressed by their position in the
                    ' arrays the block returns, so the code relies on the block definition's
                    ' attribute order.
                    attr = block.GetAttributes()
                    xdata = block.GetDynamicBlockProperties()

                    Try
                        ' Rows tagged with this block name are written entirely by SOHRANENIE2023.
                        ' Exit Try skips the rest of this block, but the tooltip and status
                        ' updates after it still run.
                        If DataGridView1.Item(0, j11).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then SOHRANENIE2023(j11, block) : Exit Try
                        Dim IZGEO As Integer = 0


                        Dim VALTXT As String = ""
                        Try


                            ' attr(1) has the form "{\L<col2><col3>}\P<col10>", and only the text
                            ' after the first "\P" is compared with column 10. For example,
                            ' "{\LОп5}\P12.5" gives "12.5". A difference sets IZGEO, so IZMGEO
                            ' adjusts the dynamic properties later.
                            VALTXT = CStr(attr(1).TextString.ToString.Remove(0, attr(1).TextString.ToString.IndexOf("\P") + 2))
                            If VALTXT <> DataGridView1.Item(10, j11).Value Then
                                IZGEO = 1

                            End If
                        Catch ex As Exception
                        End Try

                        ' In MText codes \L starts underlining and \P breaks the line, so the
                        ' first line is underlined and column 10 goes on the second.
                        attr(1).TextString = "{\L" + DataGridView1.Item(2, j11).Value + CStr(DataGridView1.Item(3, j11).Value) + "}\P" + DataGridView1.Item(10, j11).Value
                        attr(2).TextString = DataGridView1.Item(8, j11).Value
                        attr(3).TextString = DataGridView1.Item(13, j11).Value

                        Try
                            If progIDstr = "AutoCAD.Application" Then
                                If Form1.CheckBox11.Checked = True Then
                                    ' Only for AutoCAD with CheckBox11 on, and only for rows of
                                    ' this line type. Column 3 must split on "-" into exactly two
                                    ' parts. attr(5) then keeps its text from "=" onward with "L"
                                    ' plus the second part in front; for example, "12-3" with
                                    ' "L1=45" gives "L3=45". Without "=", Remove(0, -1) throws and
                                    ' the change is skipped.
                                    If DataGridView1.Item(7, j11).Value = "Ответвительная линия" Then
                                        Dim res() As String = CStr(DataGridView1.Item(3, j11).Value).Split(New Char() {"-"c})
                                        If res.Length = 2 Then
                                            Dim jjja As Integer = attr(5).TextString.ToString.IndexOf("=")
                                            attr(5).TextString = "L" & res(1) & attr(5).TextString.ToString.Remove(0, jjja)

                                        End If
                                    End If


                                End If
                            End If
                        Catch ex As Exception

                        End Try



                        Try
                            If IZGEO = 1 Then
                                IZMGEO(j11, xdata)
                            End If

                        Catch ex As Exception

                        End Try
                        ' A column 9 value containing "х(" is written as is. Otherwise attr(0) is
                        ' formatted twice: first from column 9, then from the OBRVIN result. When
                        ' both succeed, the second result wins. If the second throws, the first
                        ' remains.
                        If DataGridView1.Item(9, j11).Value.ToString.Contains("х(") Then
                            attr(0).TextString = DataGridView1.Item(9, j11).Value
                        Else

                            Try

                                Dim newvin200 As String = ""
                                Form1.OBRVIN(attr, attr(2).TextString, newvin200)

                                Dim vinal As String = ""
                                Form1.VINOSKAOB1(DataGridView1.Item(9, j11).Value.ToString, vinal, attr(2).TextString)
                                attr(0).TextString = vinal


                            Catch ex As Exception
                            End Try

                            Try
                                Dim newvin200 As String = ""
                                Form1.OBRVIN(attr, attr(2).TextString, newvin200)
                                Dim vinal As String = ""
                                Form1.VINOSKAOB1(newvin200, vinal, attr(2).TextString)
                                attr(0).TextString = vinal
                            Catch ex As Exception
                            End Try

                        End If

                        Try
                            Dim insrt1 As Double = 0
                            Dim insrt2 As Double = 0

                            If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                                ' insrt1 and insrt2 are the offsets between the insertion and
                                ' alignment points of attributes 0 and 5. AutoCAD and NanoCAD
                                ' measure them as 2D distances, while BricsCAD uses only the X
                                ' difference. For example, offsets 3 and 4 set property 9 to 8 and
                                ' property 7 to 4. If both attributes are invisible, 15 is used,
                                ' giving 30 and 15. A single invisible one counts as 0, so the
                                ' other decides.
                                insrt1 = Math.Sqrt((attr(0).InsertionPoint(0) - attr(0).TextAlignmentPoint(0)) * (attr(0).InsertionPoint(0) - attr(0).TextAlignmentPoint(0)) + (attr(0).InsertionPoint(1) - attr(0).TextAlignmentPoint(1)) * (attr(0).InsertionPoint(1) - attr(0).TextAlignmentPoint(1)))
                                insrt2 = Math.Sqrt((attr(5).InsertionPoint(0) - attr(5).TextAlignmentPoint(0)) * (attr(5).InsertionPoint(0) - attr(5).TextAlignmentPoint(0)) + (attr(5).InsertionPoint(1) - attr(5).TextAlignmentPoint(1)) * (attr(5).InsertionPoint(1) - attr(5).TextAlignmentPoint(1)))
                            End If
                            If progIDstr = "BricscadApp.AcadApplication" Then
                                insrt1 = Math.Abs(attr(0).InsertionPoint(0) - attr(0).TextAlignmentPoint(0))
                                insrt2 = Math.Abs(attr(5).InsertionPoint(0) - attr(5).TextAlignmentPoint(0))
                            End If
                            If attr(0).invisible = True And attr(5).invisible = True Then
                                insrt1 = 15
                                insrt2 = 15

                            Else
                                If attr(0).invisible = True Then
                                    insrt1 = 0
                                End If
                                If attr(5).invisible = True Then
                                    insrt2 = 0
                                End If

                            End If
                            If insrt1 > insrt2 Then
                                xdata(9).Value = insrt1 * 2
                                xdata(7).Value = xdata(9).Value / 2
                            Else
                                xdata(9).Value = insrt2 * 2
                                xdata(7).Value = xdata(9).Value / 2
                            End If
                        Catch ex As Exception
                        End Try
                        attr(4).TextString = DataGridView1.Item(4, j11).Value
                        Try
                            ' The block goes to the layer named in column 5, with commas
                            ' turned into dots, added if the drawing lacks it.
                            Dim laerdoc12 As Object = Activdoc.Layers.Add(DataGridView1.Item(5, j11).Value.ToString.Replace(",", "."))
                            block.Layer = laerdoc12.Name

                        Catch ex As Exception
                            ' If adding the layer fails, the name is assigned directly, and that
                            ' only succeeds when the layer already exists.
                            Try
                                block.Layer = DataGridView1.Item(5, j11).Value.ToString.Replace(",", ".")
                            Catch
                            End Try
                        End Try
                        Try
                            ' The tags of cells 11 and 13 go into attributes 17 and 16. If
                            ' attribute 17 is missing, the exception also skips the write to 16.
                            attr(17).TextString = DataGridView1.Item(11, j11).Tag
                            attr(16).TextString = DataGridView1.Item(13, j11).Tag
                        Catch ex As Exception
                        End Try
                        ' Both branches write the same attributes: the AutoCAD branch covers
                        ' AutoCAD, and the other covers NanoCAD and BricsCAD.
                        If progIDstr = "AutoCAD.Application" Then

                            attr(11).TextString = DataGridView1.Item(24, j11).Value
                            attr(7).TextString = DataGridView1.Item(18, j11).Value ' ( номер столба )
                            attr(8).TextString = DataGridView1.Item(19, j11).Value ' (состояние)
                            attr(9).TextString = DataGridView1.Item(21, j11).Value  '( примечание )
                            attr(13).TextString = DataGridView1.Item(19, j11).Tag    '( absolu мат описание )
                        End If
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                            attr(11).TextString = DataGridView1.Item(24, j11).Value
                            attr(7).TextString = DataGridView1.Item(18, j11).Value ' ( номер столба )
                            attr(8).TextString = DataGridView1.Item(19, j11).Value ' (состояние)
                            attr(9).TextString = DataGridView1.Item(21, j11).Value  '( примечание )

                            attr(13).TextString = DataGridView1.Item(19, j11).Tag    '( absolu мат описание )
                        End If
                        Try

                            ' Column 29 receives the value of column 12 as it was just written.
                            DataGridView1.Item(29, j11).Value = DataGridView1.Item(12, j11).Value
                            DataGridView1.Item(17, j11).ToolTipText = "Открыть"

                        Catch ex As Exception

                        End Try
                        Try
                            ' Column 19 holds entries separated by "^", each with fields separated
                            ' by "*". The first entry of type 1ф, 3ф or 3м supplies the values.
                            ' For example, "3ф*A*B" sets attr(10) to "A" and attr(12) to "B";
                            ' BricsCAD puts "B" in attr(5) instead.
                            Dim vvu() As String = DataGridView1.Item(19, j11).Value.ToString.Split(New Char() {"^"c})
                            For jj = 0 To vvu.Length - 1 Step 1
                                Dim vvv() As String = vvu(jj).ToString.Split(New Char() {"*"c})
                                If vvv(0) = "1ф" Or vvv(0) = "3ф" Or vvv(0) = "3м" Then
                                    If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                        attr(10).TextString = vvv(1)
                                        attr(12).TextString = vvv(2)
                                    End If
                                    If progIDstr = "BricscadApp.AcadApplication" Then
                                        attr(10).TextString = vvv(1)
                                        attr(5).TextString = vvv(2)
                                    End If


                                    Exit For
                                End If
                            Next

                        Catch
                        End Try

                        ' Any exception earlier in this block skips Update and goes on to the next
                        ' row through Continue For. That row then keeps its old tooltips and
                        ' mirror columns.
                        block.Update()
                    Catch ex As Exception
                        Continue For
                    End Try


                    Try
                        ' Once a row is written, each tooltip records the value now in the
                        ' drawing. Columns 20, 22 and 23, and the tags of 12, 14 and 22, get
                        ' copies of the values just saved.
                        DataGridView1.Item(2, j11).ToolTipText = "На трассе: " + DataGridView1.Item(2, j11).Value
                        DataGridView1.Item(3, j11).ToolTipText = "На трассе: " + DataGridView1.Item(3, j11).Value
                        DataGridView1.Item(4, j11).ToolTipText = "На трассе: " + DataGridView1.Item(4, j11).Value
                        DataGridView1.Item(5, j11).ToolTipText = "На трассе: " + DataGridView1.Item(5, j11).Value
                        DataGridView1.Item(6, j11).ToolTipText = "На трассе: " + DataGridView1.Item(6, j11).Value
                        DataGridView1.Item(7, j11).ToolTipText = "На трассе: " + DataGridView1.Item(7, j11).Value
                        DataGridView1.Item(8, j11).ToolTipText = "На трассе: " + DataGridView1.Item(8, j11).Value
                        DataGridView1.Item(9, j11).ToolTipText = "На трассе: " + DataGridView1.Item(9, j11).Value
                        DataGridView1.Item(10, j11).ToolTipText = "На трассе: " + DataGridView1.Item(10, j11).Value
                        DataGridView1.Item(11, j11).ToolTipText = "На трассе: " + DataGridView1.Item(11, j11).Value
                        DataGridView1.Item(12, j11).ToolTipText = "На трассе: " + DataGridView1.Item(12, j11).Value
                        DataGridView1.Item(13, j11).ToolTipText = "На трассе: " + DataGridView1.Item(13, j11).Value
                        DataGridView1.Item(14, j11).ToolTipText = "На трассе: " + DataGridView1.Item(14, j11).Value
                        DataGridView1.Item(15, j11).ToolTipText = "На трассе: " + DataGridView1.Item(15, j11).Value
                        DataGridView1.Item(16, j11).ToolTipText = "На трассе: " + DataGridView1.Item(16, j11).Value
                        DataGridView1.Item(17, j11).ToolTipText = "Соответствует!!!"
                        DataGridView1.Item(20, j11).Value = DataGridView1.Item(18, j11).Value
                        DataGridView1.Item(22, j11).Value = DataGridView1.Item(19, j11).Value
                        DataGridView1.Item(23, j11).Value = DataGridView1.Item(21, j11).Value
                        DataGridView1.Item(22, j11).Tag = DataGridView1.Item(19, j11).Tag
                        DataGridView1.Item(12, j11).Tag = DataGridView1.Item(11, j11).Tag
                        DataGridView1.Item(14, j11).Tag = DataGridView1.Item(13, j11).Tag
                        DataGridView1.Item(24, j11).ToolTipText = "На трассе: " + DataGridView1.Item(24, j11).Value

                    Catch ex As Exception

                    End Try

                    Try
                        ' Moving CurrentCell scrolls the grid to the row being processed, so the
                        ' user can follow the progress.
                        DataGridView1.CurrentCell = DataGridView1.Item(3, j11)


                        DataGridView1.Item(3, j11).Style.BackColor = Color.White

                    Catch ex As Exception
                    End Try


                End If
            Next
            Try
                ' Removing a row shifts the indices, so kkj is set to -1 and Next brings it to 0:
                ' the scan restarts until no black checked row is left.
                For kkj = 0 To DataGridView1.Rows.Count - 1 Step 1
                    If DataGridView1.Item(1, kkj).Value = True And DataGridView1.Rows(kkj).Visible = True Then
                        If DataGridView1.Item(0, kkj).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(kkj))
                            kkj = -1
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            ' With no unresolved rows a toast is shown. Otherwise a modal message gives how many
            ' poles were removed.
            If kk = 0 Then
                Try
                    Dim at1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    at1.Show()


                Catch ex As Exception

                End Try

            Else
                MsgBox("Команда выполнена УСПЕШНО!!!" & Chr(13) & "(Из файла было удалено опор -" & kk & "шт.)", vbInformation + 0 + MsgBoxStyle.SystemModal, "Сообщение")
            End If

        Catch ex As Exception

        End Try


vixod:
        Try
            ' If trd is Nothing or Abort is not supported, the exception is swallowed, so the
            ' cleanup below always runs.
            trd.Abort()
        Catch ex As Exception
        End Try
        ToolStripProgressBar1.Visible() = False
        ToolStripProgressBar1.Value = 0
        koff = 0

    End Sub
End Class
