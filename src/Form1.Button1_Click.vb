' Saves the current line's parameters into the active CAD drawing. It first attaches over COM to a
' running AutoCAD, NanoCAD or BricsCAD and validates the form. It then flattens form controls and
' the shared MassivOpor, DLINAPROLET and MAScolor arrays into one "^"-delimited record. Records
' for several lines are kept together in the drawing custom property "Построение_TALRIVIO",
' separated by "$" and keyed by their second field (TextBox1.Text); a matching record is replaced,
' otherwise the new one is appended, and the drawing is saved. progIDstr, AcadApp and Activdoc are
' form-level state, and the last two are reassigned here only when progIDstr matches one of the
' three ProgIDs.
Imports System.Runtime.InteropServices
Imports System.Data.Odbc
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Сохранить
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any exception that escapes the steps below, including one rethrown from the save
        ' handler, ends with the "data not saved" message and does not leave the click handler.
        Try
            ' At most one of the three blocks runs, chosen by the COM ProgID in progIDstr. If it
            ' matches none of them, AcadApp and Activdoc keep whatever values they already held.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    ' GetActiveObject attaches only to an instance already running under the
                    ' ProgID. When none is running it throws, and the catch turns that into an
                    ' error box and an early exit.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' When the application reports it is not quiescent, the save is refused. If
                    ' the state query itself throws, the empty catch lets the save continue.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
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
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' The NanoCAD busy check calls GetState, whereas the AutoCAD and BricsCAD
                    ' branches call GetAcadState; both read IsQuiescent from the result.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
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
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
            Try
                ' The type-project text becomes the first field of the record, so saving without
                ' it is refused.
                If ComboBox1.Text = "" Then
                    MsgBox("Сохранить параметры без ТИПОВОГО ПРОЕКТА нельзя!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Which grid is validated depends on whether the additional-line grid has rows. With
            ' no rows, every visible main-line row of DataGridView2 must have a column-0 value;
            ' otherwise the additional line is checked instead.
            If DataGridView22.RowCount = 0 Then
                If DataGridView2.Visible = True Then
                    For i = 0 To DataGridView2.RowCount - 1 Step 1
                        If DataGridView2.Item(0, i).Value = "" Or DataGridView2.Item(0, i).Value = Nothing Then
                            MsgBox("Заполните марку провода основной линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            Exit Sub
                        End If
                    Next i
                End If
            Else
                ' perv records any empty column-0 cell and vtor records any filled one. The
                ' additional line passes only when its rows are all filled or all empty; for
                ' example, rows "A" and "" set both flags and stop the save.
                Dim perv As Integer = 0
                Dim vtor As Integer = 0
                If DataGridView22.Visible = True Then
                    For i = 0 To DataGridView22.RowCount - 1 Step 1
                        If DataGridView22.Item(0, i).Value = "" Or DataGridView22.Item(0, i).Value = Nothing Then
                            perv = 1
                        End If
                        If DataGridView22.Item(0, i).Value <> "" Then
                            vtor = 1
                        End If
                    Next i
                End If
                If perv = 1 And vtor = 1 Then
                    MsgBox("Заполните марку провода дополнительной линии, либо удалите полностью!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Exit Sub
                End If
            End If

            Dim message As String = "Вы уверены, что хотитете сохранить параметры линии в файл???"
            Dim indx As Integer = 0
            Dim styles As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            Dim response As MsgBoxResult
            ' Only a Yes answer continues. No and Cancel skip the rest of the method without
            ' touching the drawing.
            response = MsgBox(message, styles + MsgBoxStyle.Question + TopMostMsg, title)
            Dim parametryline As String = ""
            Dim svoistvoProchitano As Boolean = False
            If response = MsgBoxResult.Yes Then
                Try

                    ' The record starts with the type project, the line key from TextBox1, an
                    ' empty third field and the prefix, each closed by "^". The key in field 1 is
                    ' what later locates an existing record.
                    parametryline = ComboBox1.Text + "^" + TextBox1.Text + "^" + "^" + ПрефОоры.Text + "^"

                    'добавляем номера марки провода опор и марки провода пролетов
                    If DataGridView2.Columns.Item(1).Visible = False Then
                        For jjj = 0 To DataGridView2.RowCount - 1 Step 1
                            If jjj <> DataGridView2.RowCount - 1 Then
                                parametryline = parametryline + DataGridView2.Item(0, jjj).Value + "*"
                            Else
                                parametryline = parametryline + DataGridView2.Item(0, jjj).Value
                            End If
                        Next jjj
                    Else
                        parametryline = parametryline + DataGridView2.Item(1, 0).Value + "x((" + DataGridView2.Item(0, 0).Value
                    End If

                    'длины пролетов TELREVAN
                    If ComboBox7.SelectedIndex = 0 Then
                        parametryline = parametryline & "^0*" & DLINAPROLET(0) & "*" & DLINAPROLET(1) & "*" & DLINAPROLET(2) & "*" & DLINAPROLET(3) & "*" & DLINAPROLET(4) & "*" & DLINAPROLET(5) & "*" & DLINAPROLET(6) & "*" & DLINAPROLET(7) & "*" & DLINAPROLET(8) & "*" & DLINAPROLET(9) & "*" & DLINAPROLET(DISTANCE) & "*" & DLINAPROLET(11) & "*" & DLINAPROLET(12) & "*" & DLINAPROLET(13)
                    End If
                    If ComboBox7.SelectedIndex = 1 Then
                        parametryline = parametryline & "^1*" & DLINAPROLET(0) & "*" & DLINAPROLET(1) & "*" & DLINAPROLET(2) & "*" & DLINAPROLET(3) & "*" & DLINAPROLET(4) & "*" & DLINAPROLET(5) & "*" & DLINAPROLET(6) & "*" & DLINAPROLET(7) & "*" & DLINAPROLET(8) & "*" & DLINAPROLET(9) & "*" & DLINAPROLET(DISTANCE) & "*" & DLINAPROLET(11) & "*" & DLINAPROLET(12) & "*" & DLINAPROLET(13)
                    End If
                    If ComboBox7.SelectedIndex = 2 Then
                        parametryline = parametryline & "^2*" & DLINAPROLET(0) & "*" & DLINAPROLET(1) & "*" & DLINAPROLET(2) & "*" & DLINAPROLET(3) & "*" & DLINAPROLET(4) & "*" & DLINAPROLET(5) & "*" & DLINAPROLET(6) & "*" & DLINAPROLET(7) & "*" & DLINAPROLET(8) & "*" & DLINAPROLET(9) & "*" & DLINAPROLET(DISTANCE) & "*" & DLINAPROLET(11) & "*" & DLINAPROLET(12) & "*" & DLINAPROLET(13)
                    End If
                    If ComboBox7.SelectedIndex = 3 Then
                        parametryline = parametryline & "^3*" & DLINAPROLET(0) & "*" & DLINAPROLET(1) & "*" & DLINAPROLET(2) & "*" & DLINAPROLET(3) & "*" & DLINAPROLET(4) & "*" & DLINAPROLET(5) & "*" & DLINAPROLET(6) & "*" & DLINAPROLET(7) & "*" & DLINAPROLET(8) & "*" & DLINAPROLET(9) & "*" & DLINAPROLET(DISTANCE) & "*" & DLINAPROLET(11) & "*" & DLINAPROLET(12) & "*" & DLINAPROLET(13)
                    End If

                    'опоры со всеми параметрами

                    Try
                        ' OSstr collects one entry per MassivOpor row whose column 0 is not empty.
                        ' Entries are joined by "#" and their parts by "@": columns 0, 5 and 14, a
                        ' type code, then columns 16, 9, 13 and 18.
                        Dim OSstr As String = ""
                        For kkk = 0 To 200
                            If MassivOpor(kkk, 0) <> "" Then
                                If OSstr = "" Then
                                    OSstr = MassivOpor(kkk, 0) + "@" + MassivOpor(kkk, 5) + "@" + MassivOpor(kkk, 14) + "@"
                                    ' Only rows 0 to 3 carry a type code (ОП, ОУП, ОУА, ОА in that
                                    ' order). Any later row leaves that part empty between its "@"
                                    ' separators.
                                    If kkk = 0 Then
                                        OSstr = OSstr + "" + "ОП"
                                    End If
                                    If kkk = 1 Then
                                        OSstr = OSstr + "" + "ОУП"
                                    End If
                                    If kkk = 2 Then
                                        OSstr = OSstr + "" + "ОУА"
                                    End If
                                    If kkk = 3 Then
                                        OSstr = OSstr + "" + "ОА"
                                    End If
                                    ' In columns 9 and 13, "^" is turned into "&" because the
                                    ' stored record is later split on "^", and an embedded caret
                                    ' would shift its fields.
                                    OSstr = OSstr + "@" + MassivOpor(kkk, 16) + "@" + MassivOpor(kkk, 9).Replace("^", "&") + "@" + MassivOpor(kkk, 13).Replace("^", "&") + "@" + MassivOpor(kkk, 18)
                                Else
                                    OSstr = OSstr + "#" + MassivOpor(kkk, 0) + "@" + MassivOpor(kkk, 5) + "@" + MassivOpor(kkk, 14) + "@"
                                    If kkk = 0 Then
                                        OSstr = OSstr + "" + "ОП"
                                    End If
                                    If kkk = 1 Then
                                        OSstr = OSstr + "" + "ОУП"
                                    End If
                                    If kkk = 2 Then
                                        OSstr = OSstr + "" + "ОУА"
                                    End If
                                    If kkk = 3 Then
                                        OSstr = OSstr + "" + "ОА"
                                    End If
                                    OSstr = OSstr + "@" + MassivOpor(kkk, 16) + "@" + MassivOpor(kkk, 9).Replace("^", "&") + "@" + MassivOpor(kkk, 13).Replace("^", "&") + "@" + MassivOpor(kkk, 18)
                                End If
                            End If
                        Next
                        ' The support field is appended only after the loop finishes. An exception
                        ' in any row therefore drops the whole field, and the record has one field
                        ' fewer.
                        parametryline = parametryline + "^" + OSstr
                    Catch es As Exception

                    End Try

                    Try
                        ' The options field starts with "^0" or "^1" from CheckBox1. ComboBox10,
                        ' ComboBox11 with TextBox11, and ComboBox8 then add "*"-prefixed codes.
                        ' For example, unchecked with indexes 1, 0 and 2 and TextBox11 "5" builds
                        ' "^0*1*0*5*2".
                        If CheckBox1.Checked = False Then
                            parametryline = parametryline + "^0"
                        Else
                            parametryline = parametryline + "^1"
                        End If
                        If ComboBox10.SelectedIndex = 0 Then
                            parametryline = parametryline + "*0"
                        End If
                        If ComboBox10.SelectedIndex = 1 Then
                            parametryline = parametryline + "*1"
                        End If
                        If ComboBox10.SelectedIndex = 2 Then
                            parametryline = parametryline + "*2"
                        End If
                        If ComboBox11.SelectedIndex = 0 Then
                            parametryline = parametryline + "*0" + "*" + TextBox11.Text
                        Else
                            parametryline = parametryline + "*1" + "*" + TextBox11.Text
                        End If

                        If ComboBox8.SelectedIndex = 0 Then
                            parametryline = parametryline + "*0"
                        End If
                        If ComboBox8.SelectedIndex = 1 Then
                            parametryline = parametryline + "*1"
                        End If
                        If ComboBox8.SelectedIndex = 2 Then
                            parametryline = parametryline + "*2"
                        End If
                        ' ComboBox21's index is appended with no separator, so in the example
                        ' above index 0 makes the tail "*20", and an unselected combo (-1) would
                        ' add "-1".
                        parametryline = parametryline & ComboBox21.SelectedIndex

                        Try
                            ' ComboBox19's text is added as a further "*" part only while
                            ' TabControl3 has exactly three pages and the combo has text.
                            If TabControl3.TabPages.Count = 3 Then
                                If ComboBox19.Text <> "" And ComboBox19.Text <> Nothing Then
                                    parametryline = parametryline + "*" + ComboBox19.Text
                                End If
                            End If

                        Catch es As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                    ' The next field is "^", the ComboBox2 index, "*" and TextBox12. For an index
                    ' outside 0 to 2 nothing is added here, and the colour parts below attach to
                    ' the previous field.
                    If ComboBox2.SelectedIndex = 0 Then
                        parametryline = parametryline + "^0*" + TextBox12.Text
                    End If
                    If ComboBox2.SelectedIndex = 1 Then
                        parametryline = parametryline + "^1*" + TextBox12.Text
                    End If
                    If ComboBox2.SelectedIndex = 2 Then
                        parametryline = parametryline + "^2*" + TextBox12.Text
                    End If

                    Try
                        ' The four values in column 1 of MAScolor rows 0 to 3 are added as "*"
                        ' parts. If reading any of them fails, none are added, because the
                        ' assignment never completes.
                        parametryline = parametryline + "*" + MAScolor(0, 1) + "*" + MAScolor(1, 1) + "*" + MAScolor(2, 1) + "*" + MAScolor(3, 1)
                    Catch er As Exception

                    End Try

                    Try

                        ' For AutoCAD only, undo recording is switched off with _UNDO _Control
                        ' _None before the property is written and restored with _UNDO _All
                        ' afterwards. The other CAD applications get no undo commands.
                        If progIDstr = "AutoCAD.Application" Then
                            Activdoc.SendCommand("_UNDO" + Chr(13) + "_Control" + Chr(13) + "_None" + Chr(13))
                        End If
                    Catch
                    End Try

                    Dim VESCHBD As String = ""
                    ' GetCustomByKey fills VESCHBD through its output argument and throws when the
                    ' key is missing. The flag is set only after a successful read, so the handler
                    ' below can tell a missing key from a later failure.
                    Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", VESCHBD)
                    svoistvoProchitano = True
                    Dim massCUSTOMS() As String = VESCHBD.Split("$")
                    Dim J1 As Integer = 0
                    ' Each "$"-separated record is split on "^" and its field 1 compared with
                    ' TextBox1.Text. Every match is replaced by the new record, so duplicate keys
                    ' all become the same record. A stored record without any "^" makes massp(1)
                    ' throw, which leads to the rethrow path.
                    If VESCHBD <> "" Then
                        For i = 0 To massCUSTOMS.Length - 1
                            Dim massp() As String = massCUSTOMS(i).Split("^")
                            If massp(1) = TextBox1.Text Then
                                massCUSTOMS(i) = parametryline
                                J1 = 1
                            End If
                        Next
                    End If
                    ' Without a match, the record is appended after a "$", or becomes the whole
                    ' value when the property is empty. The drawing is then saved so that the
                    ' property persists.
                    If J1 = 0 Then
                        If VESCHBD = "" Then
                            VESCHBD = parametryline
                        Else
                            VESCHBD = VESCHBD + "$" + parametryline
                        End If
                        Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", VESCHBD)
                        Activdoc.Save()
                        MsgBox("Параметры новой линии сохранены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        ' With a match, the array is joined back with "$" in its original order,
                        ' leaving the other lines' records unchanged.
                        VESCHBD = ""
                        For i = 0 To massCUSTOMS.Length - 1
                            If VESCHBD = "" Then
                                VESCHBD = massCUSTOMS(i)
                            Else
                                VESCHBD = VESCHBD & "$" & massCUSTOMS(i)
                            End If
                        Next
                        Activdoc.SummaryInfo.SetCustomByKey("Построение_TALRIVIO", VESCHBD)
                        Activdoc.Save()
                        MsgBox("Параметры линии сохранены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If

                    Try

                        If progIDstr = "AutoCAD.Application" Then
                            Activdoc.SendCommand("_UNDO" + Chr(13) + "_All" + Chr(13))
                        End If
                    Catch
                    End Try

                Catch
                    ' Reached chiefly when the drawing has no "Построение_TALRIVIO" property yet,
                    ' because GetCustomByKey throws and the key is then created holding only this
                    ' record. Any other failure after the confirmation also lands here; once the
                    ' property has been read, such a failure is passed on to the outer handler.
                    If svoistvoProchitano Then
                        ' Undo recording is restored before the exception is rethrown to the outer
                        ' handler, which then reports that the data was not saved.
                        Try
                            If progIDstr = "AutoCAD.Application" Then
                                Activdoc.SendCommand("_UNDO" + Chr(13) + "_All" + Chr(13))
                            End If
                        Catch
                        End Try
                        Throw
                    End If
                    ' AddCustomInfo is used here instead of SetCustomByKey, surrounded by the same
                    ' AutoCAD undo off and on pair as the normal path, and the drawing is then
                    ' saved.
                    Try

                        If progIDstr = "AutoCAD.Application" Then
                            Activdoc.SendCommand("_UNDO" + Chr(13) + "_Control" + Chr(13) + "_None" + Chr(13))
                        End If
                    Catch
                    End Try
                    Activdoc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", parametryline)
                    Try

                        If progIDstr = "AutoCAD.Application" Then
                            Activdoc.SendCommand("_UNDO" + Chr(13) + "_All" + Chr(13))
                        End If
                    Catch
                    End Try
                    ' PRODOLZHIT is cleared only on this creation path, not when an existing
                    ' property is updated.
                    PRODOLZHIT = 0
                    Activdoc.Save()
                    MsgBox("Параметры линии сохранены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                End Try

                'Сохраняем марку проводов
                Try
                    ' The wire grid is passed to VINOSKA100 once either save path completes. The
                    ' third argument is 1 when column 1 is visible (the single-row layout above)
                    ' and 0 otherwise. Its failures are swallowed, so they do not raise the "not
                    ' saved" message.
                    Dim JJJTTT As Integer = 0
                    If DataGridView2.Columns(1).Visible = True Then
                        JJJTTT = 1
                    End If
                    VINOSKA100(DataGridView2, ComboBox1.Text, JJJTTT)
                Catch er As Exception

                End Try

            End If
        Catch
            ' Reached by any exception not handled inside, including a failure while writing the
            ' property after it was read; the user sees only this notice.
            MsgBox("Данные не сохранены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
        End Try
    End Sub

End Class
