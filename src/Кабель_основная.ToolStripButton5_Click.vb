' Continues a cable line from a block the user picks in the running CAD drawing. Under AutoCAD the
' click handler first attaches to the application; under NanoCAD it uses the existing Activdoc as
' is. It then checks the radius setting, brings the CAD window forward and asks for a pick. For a
' "Кабельная линия", "Муфта" or "ГНБ" block it computes the block's far end and direction and
' stores them, with the block, in TN, UGOL and starBlock. It also copies the block's layer, label
' numbering, address and line layout into the form's controls, then calls RISOVANIE under AutoCAD
' and opens Кабель_меню. Early exits jump to label 1, which re-shows the form only when xxx is 1.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Dim ent As Object
        ent = New Object
        ' WP and WP2 are (X, Y, Z) point arrays. WP first receives the pick point and is then
        ' overwritten with the computed far end. WP2 holds the block's insertion point.
        Dim WP(2), WP2(2) As Double
        ' xxx is set to 1 on a failed pick, the "Точка" refusal and an unknown address, so label 1
        ' re-shows the form. The earlier checks and the wrong-object toasts leave it 0.
        Dim xxx As Integer = 0
        Dim xvost As String = ""

        ' GetActiveObject throws when no AutoCAD instance is running, which the Catch turns into
        ' the "not running" message.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 1
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is not idle, for example inside a command,
                ' and the method stops then. An exception from the state query itself is ignored.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If
        ' A radius is required whenever ComboBox1 is not on its first entry. Only an empty box or
        ' the exact text "0" count as unset, so spellings such as "0,0" pass.
        Try
            'проверки на радиус
            If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установите радиус КЛ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try
        ' The CAD main window is brought forward so the pick prompt is visible. If no process of
        ' that name exists, indexing (0) throws and the step is skipped silently.
        Try
            'активировать autocad
            Dim proc2 As Process = New Process
            If progIDstr = "AutoCAD.Application" Then
                proc2 = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                proc2 = Process.GetProcessesByName("nano")(0)
            End If
            SetForegroundWindow(proc2.MainWindowHandle)
        Catch ex As Exception

        End Try
        Dim perentBlock, ubl As Object

        Try
            Try
                ' Both branches end with the picked object in ent and the pick point in WP. The
                ' NanoCAD branch passes freshly cleared variables straight to GetEntity.
                If progIDstr = "AutoCAD.Application" Then
                    perentBlock = Nothing
                    Activdoc.Utility.GetEntity(ent, perentBlock, "Выберите кабельную линию!")
                    WP = perentBlock
                End If
                If progIDstr = "NanoCAD.Application" Then
                    ubl = Nothing
                    WP = Nothing
                    Activdoc.Utility.GetEntity(ubl, WP, "Выберите кабельную линию!")
                    ent = ubl
                End If
            Catch ex As Exception
                ' A failed pick, including a cancelled prompt, lands here. rng.Next(2000, 2000)
                ' always returns 2000 because the bounds are equal, so the toast gets 2000 and a
                ' height of 100.
                Try
                    Dim _ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    _ToastForm.Height = rng.Next(100, 100)
                    _ToastForm.Show()
                Catch
                End Try
                xxx = 1
                GoTo 1
            End Try

            ' EffectiveName is compared, so dynamic block instances, whose own block names are
            ' anonymous, still match the three accepted names.
            If ent.ObjectName = "AcDbBlockReference" Then
                If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ" Then
                    Dim blAtts = ent.GetAttributes
                    ' kop is read by position. Index 8 holds the layout variant text, 3/4 (4/5 for
                    ' "ГНБ") hold length and angle, and the higher indices supply the text box
                    ' values and direction flags below.
                    Dim kop = ent.GetDynamicBlockProperties

                    If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Then
                        ' A cable or coupling with layout "15) Точка" cannot be continued; the
                        ' user must delete it first.
                        If kop(8).value = "15) Точка" Then
                            MsgBox("От точки продолжить НЕЛЬЗЯ (удалите её)!!!", vbSystemModal + vbCritical, "Ошибка")
                            xxx = 1
                            GoTo 1
                        End If
                    End If
                    ' The form is hidden only after the picked block has passed the name and
                    ' "Точка" checks.
                    Call Me.Hide()
                    WP2 = ent.InsertionPoint
                    ' Z is forced to 0, so the far end and the angle are computed in the XY plane.
                    WP2(2) = 0
                    If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Then
                        ' The far end is the insertion point plus length times (cos, sin) of the
                        ' angle in radians. For example, insertion (100, 50), length 20 and angle
                        ' π/2 give (100, 70).
                        WP(0) = WP2(0) + kop(3).value * Math.Cos(kop(4).value)
                        WP(1) = WP2(1) + kop(3).value * Math.Sin(kop(4).value)
                    Else
                        ' A "ГНБ" block keeps its length and angle one position later, in kop(4)
                        ' and kop(5).
                        WP(0) = WP2(0) + kop(4).value * Math.Cos(kop(5).value)
                        WP(1) = WP2(1) + kop(4).value * Math.Sin(kop(5).value)
                    End If
                    WP(2) = 0

                    ' These shared values carry the picked block, the far end and the direction
                    ' from insertion point to far end; in the example above, UGOL is π/2.
                    starBlock = ent
                    Dim ugl As Double = Activdoc.Utility.AngleFromXAxis(WP2, WP)
                    UGOL = ugl
                    TN = WP
                    Try
                        TextBox1.Text = ent.Layer

                        '=====================================================================================================
                        '=====================================================================================================
                        Try
                            Dim znach As String = ""
                            ' The first attribute holds the label whose numbering is continued.
                            ' Its text prefix goes to TextBox2 and the next number to TextBox3.
                            znach = blAtts(0).TextString

                            If progIDstr = "NanoCAD.Application" Then
                                ' Under NanoCAD the %%U underline code is removed before digits
                                ' are searched for.
                                znach = znach.Replace("%%U", "")
                            End If
                            Dim expectedReturn As String = znach
                            ' Collects the digit runs of the label in order of appearance.
                            Dim matches = Regex.Matches(expectedReturn, "[0-9]+(\[0-9]+)?").Cast(Of Object)() _
                                .Select(Function(mtch) CType(mtch, Match)) _
                                .Select(Function(mtch) mtch.Value) _
                                .ToArray

                            ' One number, e.g. "КЛ12", gives TextBox3 = 13 and TextBox2 = "КЛ",
                            ' with every "12" removed. With more numbers the second one drives the
                            ' result: "Л1-5" gives 6 and "Л1-", the text before the last "5". A
                            ' label without digits throws at matches(1), leaving both boxes
                            ' unchanged.
                            If matches.Length = 1 Then
                                TextBox3.Text = CInt(matches(0)) + 1
                                TextBox2.Text = znach.Replace(matches(0), "")

                            Else
                                TextBox3.Text = CInt(matches(1)) + 1
                                TextBox2.Text = znach.Substring(0, znach.LastIndexOf(matches(1)))
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            Dim adr As String = ""
                            If ent.EffectiveName = "Кабельная линия" Then
                                adr = blAtts(5).TextString
                                ' The address is the text before the first "#". Without a "#",
                                ' IndexOf returns -1 and Substring throws, so the Catch skips the
                                ' whole address step.
                                adr = adr.Substring(0, adr.IndexOf("#"))
                                If adr <> "" Then
                                    ' An address missing from ComboBox4's items aborts with an
                                    ' error and restores the form. An empty address leaves
                                    ' ComboBox4 unchanged.
                                    Dim qqq = ComboBox4.Items.Contains(adr)
                                    If qqq = True Then
                                        ComboBox4.Text = adr
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                        xxx = 1
                                        GoTo 1
                                    End If
                                End If
                            End If
                            If ent.EffectiveName = "Муфта" Then
                                ' For "Муфта" the address is cut at "#" and then at "^", so "^"
                                ' must appear before "#".
                                adr = blAtts(20).TextString
                                adr = adr.Substring(0, adr.IndexOf("#"))
                                adr = adr.Substring(0, adr.IndexOf("^"))
                                If adr <> "" Then
                                    Dim qqq = ComboBox4.Items.Contains(adr)
                                    If qqq = True Then
                                        ComboBox4.Text = adr
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                        xxx = 1
                                        GoTo 1
                                    End If
                                End If
                            End If
                            If ent.EffectiveName = "ГНБ" Then
                                ' For "ГНБ" the address is taken from attribute 7.
                                adr = blAtts(7).TextString
                                adr = adr.Substring(0, adr.IndexOf("#"))
                                If adr <> "" Then
                                    Dim qqq = ComboBox4.Items.Contains(adr)
                                    If qqq = True Then
                                        ComboBox4.Text = adr
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                        xxx = 1
                                        GoTo 1
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        '=====================================================================================================
                        '=====================================================================================================
                        If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Then


                            ' The checkboxes are cleared first so that only the picked layout's
                            ' options end up checked. Later blocks may set the same control again,
                            ' and the last assignment wins.
                            CheckBox1.Checked = False
                            CheckBox3.Checked = False
                            CheckBox4.Checked = False
                            CheckBox5.Checked = False
                            CheckBox6.Checked = False
                            ' Layouts 8, 10, 12 and 14 enable CheckBox4, with the value from
                            ' kop(13) and the Button2 direction from kop(15).
                            If kop(8).value = "8) 3 Линии с ВОЛС" Or kop(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                                Or kop(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or kop(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                CheckBox4.Checked = True
                                ' Decimal points become commas in each value copied into these
                                ' text boxes.
                                TextBox7.Text = CStr(kop(13).value).Replace(".", ",")
                                ' A direction value of 1 shows Forward with Tag "0"; any other
                                ' value shows Back with Tag "1". Button1 and Button3 follow the
                                ' same mapping.
                                If kop(15).value = 1 Then
                                    Button2.BackgroundImage = My.Resources.Resources.Forward.ToBitmap
                                    Button2.Tag = "0"
                                Else
                                    Button2.BackgroundImage = My.Resources.Resources.Back.ToBitmap
                                    Button2.Tag = "1"
                                End If
                            End If
                            ' Two-line layouts 3–6 put the combination of kop(24) and kop(26) into
                            ' TextBox4.
                            If kop(8).value = "3) 2 Линии" Or kop(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or kop(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or kop(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                CheckBox1.Checked = True
                                TextBox4.Text = CStr(kop(24).value + kop(26).value).Replace(".", ",")
                            End If
                            ' Three-line layouts 7–14 check CheckBox1 and CheckBox3 and show
                            ' kop(24) and kop(26) separately.
                            If kop(8).value = "7) 3 Линии" Or kop(8).value = "8) 3 Линии с ВОЛС" Or kop(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or kop(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                                Or kop(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or kop(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or kop(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                                Or kop(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                CheckBox1.Checked = True
                                CheckBox3.Checked = True
                                TextBox4.Text = CStr(kop(24).value).Replace(".", ",")
                                TextBox5.Text = CStr(kop(26).value).Replace(".", ",")
                            End If
                            If kop(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or kop(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then
                                CheckBox5.Checked = True
                                TextBox6.Text = CStr(kop(32).value).Replace(".", ",")
                                If kop(40).value = 1 Then
                                    Button1.BackgroundImage = My.Resources.Resources.Forward.ToBitmap
                                    Button1.Tag = "0"
                                Else
                                    Button1.BackgroundImage = My.Resources.Resources.Back.ToBitmap
                                    Button1.Tag = "1"
                                End If
                            End If
                            ' Here TextBox7 comes from kop(38) and kop(41), not from
                            ' kop(13)/kop(15) as in the three-line layouts.
                            If kop(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or kop(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                CheckBox4.Checked = True
                                TextBox7.Text = CStr(kop(38).value).Replace(".", ",")
                                If kop(41).value = 1 Then
                                    Button2.BackgroundImage = My.Resources.Resources.Forward.ToBitmap
                                    Button2.Tag = "0"
                                Else
                                    Button2.BackgroundImage = My.Resources.Resources.Back.ToBitmap
                                    Button2.Tag = "1"
                                End If
                            End If
                            ' For three-line layouts, CheckBox5 (layouts 8, 9, 13, 14) and
                            ' CheckBox6 (layouts 8, 11, 12, 13) reuse the property pairs
                            ' kop(32)/kop(40) and kop(38)/kop(41).
                            If kop(8).value = "8) 3 Линии с ВОЛС" Or kop(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or kop(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" _
                                Or kop(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Then
                                CheckBox5.Checked = True
                                TextBox6.Text = CStr(kop(32).value).Replace(".", ",")
                                If kop(40).value = 1 Then
                                    Button1.BackgroundImage = My.Resources.Resources.Forward.ToBitmap
                                    Button1.Tag = "0"
                                Else
                                    Button1.BackgroundImage = My.Resources.Resources.Back.ToBitmap
                                    Button1.Tag = "1"
                                End If
                            End If
                            If kop(8).value = "8) 3 Линии с ВОЛС" Or kop(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or kop(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                                Or kop(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Then
                                CheckBox6.Checked = True
                                TextBox8.Text = CStr(kop(38).value).Replace(".", ",")
                                If kop(41).value = 1 Then
                                    Button3.BackgroundImage = My.Resources.Resources.Forward.ToBitmap
                                    Button3.Tag = "0"
                                Else
                                    Button3.BackgroundImage = My.Resources.Resources.Back.ToBitmap
                                    Button3.Tag = "1"
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Only under AutoCAD is RISOVANIE called here. RIS is reset to 0, xvost is
                    ' "1", and the call receives the document, far end, angle and picked block.
                    If progIDstr = "AutoCAD.Application" Then
                        xvost = "1"
                        RIS = 0
                        RISOVANIE(Activdoc, TN, UGOL, xvost, starBlock)
                    End If
                    ' Кабель_меню opens at the current cursor position; failures are ignored.
                    Try
                        Кабель_меню.Show()
                        Кабель_меню.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        ' The picked object is a block reference but has none of the three
                        ' accepted names. Only a toast is shown.
                        Dim _ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                        _ToastForm.Height = rng.Next(100, 100)
                        _ToastForm.Show()
                    Catch ex As Exception
                    End Try
                End If
            Else
                Try
                    ' The picked object is not a block reference.
                    Dim _ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    _ToastForm.Height = rng.Next(100, 100)
                    _ToastForm.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
1:
        ' Label 1 is the common exit. It re-shows this form only when xxx is 1.
        If xxx = 1 Then
            MyBase.Show()
            Exit Sub
        End If
    End Sub
End Class
