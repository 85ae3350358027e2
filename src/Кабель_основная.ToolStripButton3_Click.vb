' Lets the user pick an existing cable-line or coupling block in the running CAD drawing and
' continue the line from its far end. After attaching to the CAD application and checking the
' form's inputs, the handler asks for an entity and computes the block's end point and direction
' from its dynamic properties. It then copies the block's layer, numbered designation, entry
' variant and per-line values and directions into two parallel sets of controls on this form. It
' stores the end point, angle and picked block in TN, UGOL and starBlock, passes them to
' RISOVANIEM and RISOVANIE for AutoCAD, and opens the Кабель_меню form at the cursor. The flgload
' flag marks the exits after which the form must be shown again at FINISH.
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each early Exit Sub leaves the form visible. Once the selection prompt starts, exits go
    ''' through FINISH instead, so that flgload can decide whether the form is shown again.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        ' KL receives the picked entity. It is a late-bound Object, so CAD COM members such as
        ' ObjectName, EffectiveName and InsertionPoint resolve at run time.
        Dim KL As Object = New Object
        Dim atr As Object
        Dim atr2 As Object
        ' TMPPNT and INTPNT are three-element X, Y, Z arrays, the point format the CAD Utility
        ' methods take.
        Dim TMPPNT(2) As Double
        Dim INTPNT(2) As Double
        Dim flgload As Integer = 0
        Dim VVOD As String = ""
        ' Only AutoCAD is attached here; with NanoCAD this attach step and the busy check are
        ' skipped.
        If progIDstr = "AutoCAD.Application" Then 'если AutoCAD
            Try
                ' GetActiveObject throws when no instance is registered under progIDstr, which
                ' lands in the Catch and stops the handler.
                AcadApp = Marshal.GetActiveObject(progIDstr)  'присоединится к Автокаду
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is running a command, and a selection prompt
                ' would clash with it, so the handler stops. A failure while reading the state is
                ' ignored and work continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' The radius in TextBox9 is required only when ComboBox1 is not on its first item. An
            ' empty value or the literal "0" counts as unset, but other spellings of zero such as
            ' "0,0" pass.
            If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установи радиус КЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Both coupling dimensions must be non-empty and not "0"; if either one is missing,
            ' the operation is blocked.
            If TextBox24.Text = "" Or TextBox24.Text = "0" Or TextBox25.Text = "" Or TextBox25.Text = "0" Then
                MsgBox("Установи размеры муфты!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If TextBox24.Text = "" Or TextBox24.Text = "0" Or TextBox25.Text = "" Or TextBox25.Text = "0" Then
                MsgBox("Установи размеры муфты!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Brings the CAD main window to the front so the selection prompt gets focus. If no
        ' process with the expected name exists, indexing (0) throws and this step is silently
        ' skipped, leaving focus where it was.
        Try
            Dim p As New Process()
            If progIDstr = "AutoCAD.Application" Then
                p = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                p = Process.GetProcessesByName("nano")(0)
            End If
            SetForegroundWindow(p.MainWindowHandle)
        Catch ex As Exception
        End Try
        Try
            Try
                If progIDstr = "AutoCAD.Application" Then
                    Dim VAR As Object
                    VAR = Nothing
                    ' AutoCAD's GetEntity fills its first argument with the entity and its second
                    ' with the picked point.
                    Activdoc.Utility.GetEntity(KL, VAR, "Выберите кабельную линию!")
                    INTPNT = VAR
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Dim VAR As Object
                    VAR = Nothing
                    INTPNT = Nothing
                    ' NanoCAD is called with the argument order swapped relative to the AutoCAD
                    ' branch, and KL then takes the entity from VAR, so KL holds the selected
                    ' object in both cases.
                    Activdoc.Utility.GetEntity(VAR, INTPNT, "Выберите кабельную линию!")
                    KL = VAR
                End If
            Catch ex As Exception
                Try
                    ' A cancelled or empty pick throws from GetEntity, and a short notice is shown
                    ' instead. rng.Next(2000, 2000) always returns 2000 and rng.Next(100, 100)
                    ' always returns 100, because Random.Next returns the lower bound when both
                    ' bounds are equal.
                    Dim TS As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    TS.Height = rng.Next(100, 100)
                    Dim toaster As ToastForm
                    toaster = TS
                    toaster.Show()
                Catch
                End Try
                ' flgload = 1 makes FINISH call Me.Show. On this path the form is still visible,
                ' so the call has no visible effect.
                flgload = 1
                GoTo FINISH
            End Try
            ' Only block references named "Кабельная линия" or "Муфта" are accepted. EffectiveName
            ' is the dynamic block's definition name, so anonymous variants of those blocks still
            ' match.
            If KL.ObjectName = "AcDbBlockReference" Then
                If KL.EffectiveName = "Кабельная линия" Or KL.EffectiveName = "Муфта" Then
                    ' atr holds the attribute references and atr2 the dynamic properties. Both are
                    ' read by position below, so the order of attributes and properties in the
                    ' block definitions must stay fixed.
                    atr = KL.GetAttributes
                    atr2 = KL.GetDynamicBlockProperties
                    ' Property 8 holds the line-type string. Type "15) Точка" cannot be continued,
                    ' and the handler exits before the form is hidden.
                    If atr2(8).value = "15) Точка" Then
                        MsgBox("От точки продолжить НЕЛЬЗЯ (удали её)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        flgload = 1
                        GoTo FINISH
                    End If
                    ' From here on the form is hidden while the user works in the drawing; any
                    ' later exit that must restore it sets flgload = 1.
                    Me.Hide()
                    TMPPNT = KL.InsertionPoint
                    ' Z is forced to 0 so that the computed end point and the angle below stay in
                    ' the XY plane.
                    TMPPNT(2) = 0
                    ' The far end is the insertion point moved by the distance in property 3 along
                    ' the angle in property 4, taken in radians as Math.Cos and Math.Sin expect.
                    ' For insertion (100, 50), distance 10 and angle 0, the end point is (110,
                    ' 50); with angle π/2 it is (100, 60). This overwrites the picked point stored
                    ' in INTPNT earlier.
                    INTPNT(0) = TMPPNT(0) + atr2(3).value * Math.Cos(atr2(4).value)
                    INTPNT(1) = TMPPNT(1) + atr2(3).value * Math.Sin(atr2(4).value)
                    INTPNT(2) = 0
                    starBlock = KL
                    ' UGOL is the direction from the insertion point to the computed end point,
                    ' measured from the X axis by the CAD utility.
                    Dim NEW_UGOL As Double = Activdoc.Utility.AngleFromXAxis(TMPPNT, INTPNT)
                    UGOL = NEW_UGOL
                    ' TN and UGOL become the start point and direction for the next segment, and
                    ' starBlock holds the block being continued.
                    TN = INTPNT
                    Try
                        ' This block fills the controls with the M suffix. The block after it
                        ' fills the unsuffixed set the same way, except for the entry variant in
                        ' ComboBox8.
                        TextBox1M.Text = KL.Layer
                        Try
                            Dim TEKST_OZV As String = ""
                            TEKST_OZV = atr(0).TextString
                            ' NanoCAD returns the "%%U" underline control code inside the text, so
                            ' it is removed before the numbers are parsed.
                            If progIDstr = "NanoCAD.Application" Then
                                TEKST_OZV = TEKST_OZV.Replace("%%U", "") 'если nanocad
                            End If

                            Dim sentence As String = TEKST_OZV

                            ' Each match starts with a run of digits. The group after it matches
                            ' only a literal bracket sequence, so in practice result lists the
                            ' designation's digit runs in order.
                            Dim result() As String = (From m As Match In Regex.Matches(sentence, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                            ' With a single number, the next designation is that number plus one,
                            ' and the prefix is the text with the number removed: "КЛ5" gives 6
                            ' and "КЛ". Replace removes every occurrence of those digits, not just
                            ' the last one.
                            If result.Length = 1 Then
                                TextBox3M.Text = CInt(result(0)) + 1
                                TextBox2M.Text = TEKST_OZV.Replace(result(0), "")
                            Else
                                ' With two or more numbers, the second one is incremented and the
                                ' prefix is everything before its last occurrence: "КЛ-10-3" gives
                                ' 4 and "КЛ-10-". A designation without digits makes result(1)
                                ' throw, and the Catch leaves both boxes unchanged.
                                TextBox3M.Text = CInt(result(1)) + 1
                                TextBox2M.Text = TEKST_OZV.Substring(0, TEKST_OZV.LastIndexOf(result(1)))
                            End If

                        Catch ex As Exception
                        End Try
                        Try
                            Dim VVOD_TEXT As String = ""
                            ' The entry text sits at a different attribute index for each block
                            ' name: 5 for a cable line, 20 for a coupling, 7 for "ГНБ".
                            If KL.EffectiveName = "Кабельная линия" Then
                                VVOD_TEXT = atr(5).TextString
                            End If
                            If KL.EffectiveName = "Муфта" Then
                                VVOD_TEXT = atr(20).TextString
                            End If
                            If KL.EffectiveName = "ГНБ" Then
                                VVOD_TEXT = atr(7).TextString
                            End If
                            ' Only the part before the first "#" is used. When there is no "#",
                            ' IndexOf returns -1, Substring throws, and ComboBox8 keeps its
                            ' current value.
                            VVOD_TEXT = VVOD_TEXT.Substring(0, VVOD_TEXT.IndexOf("#"))
                            If VVOD_TEXT <> "" Then
                                ' When several entries are joined with "^", the first one is
                                ' taken: "В1^В2" selects "В1".
                                If VVOD_TEXT.Contains("^") = True Then
                                    Dim VVODS() As String
                                    VVODS = VVOD_TEXT.Split("^")
                                    VVOD_TEXT = VVODS(0)
                                    ' The entry must already be one of the variants listed in
                                    ' ComboBox8. Otherwise an error is shown and the hidden form
                                    ' is restored through FINISH.
                                    If ComboBox8.Items.Contains(VVOD_TEXT) = True Then
                                        ComboBox8.Text = VVOD_TEXT
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        flgload = 1
                                        GoTo FINISH
                                    End If
                                Else
                                    If ComboBox8.Items.Contains(VVOD_TEXT) = True Then
                                        ComboBox8.Text = VVOD_TEXT
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        flgload = 1
                                        GoTo FINISH
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' All line checkboxes are cleared first, so only the ones that match the
                        ' block's type end up checked.
                        CheckBox1M.Checked = False
                        CheckBox3M.Checked = False
                        CheckBox4M.Checked = False
                        CheckBox5M.Checked = False
                        CheckBox6M.Checked = False
                        ' Types 8, 10, 12 and 14 check CheckBox4M, with its value from property 13
                        ' and its direction from property 15. Each value is written with "."
                        ' replaced by ",", so the text boxes show a decimal comma.
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then 'все возможные типы
                            CheckBox4M.Checked = True
                            TextBox7M.Text = CStr(atr2(13).value).Replace(".", ",")
                            ' A direction property of 1 shows the Forward image and stores Tag
                            ' "0"; any other value shows Back with Tag "1", so Tag holds the
                            ' opposite flag of the property.
                            If atr2(15).value = 1 Then
                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2M.Tag = "0"
                            Else
                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2M.Tag = "1"
                            End If
                        End If
                        ' Two-line types put a single value in TextBox4M: properties 24 and 26
                        ' added together, so 1.5 and 2 give "3,5" when both are numeric.
                        If atr2(8).value = "3) 2 Линии" Or atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or atr2(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then 'все возможные типы
                            CheckBox1M.Checked = True
                            TextBox4M.Text = CStr(atr2(24).value + atr2(26).value).Replace(".", ",")
                        End If
                        ' Three-line types check both CheckBox1M and CheckBox3M and fill TextBox4M
                        ' and TextBox5M from properties 24 and 26 separately.
                        If atr2(8).value = "7) 3 Линии" Or atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or atr2(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or atr2(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then 'все возможные типы
                            CheckBox1M.Checked = True
                            CheckBox3M.Checked = True
                            TextBox4M.Text = CStr(atr2(24).value).Replace(".", ",")
                            TextBox5M.Text = CStr(atr2(26).value).Replace(".", ",")
                        End If
                        ' Types 4 and 5 check CheckBox5M, with its value from property 32 and its
                        ' direction from property 40.
                        If atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then 'все возможные типы
                            CheckBox5M.Checked = True
                            TextBox6M.Text = CStr(atr2(32).value).Replace(".", ",")
                            If atr2(40).value = 1 Then
                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1M.Tag = "0"
                            Else
                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1M.Tag = "1"
                            End If
                        End If
                        ' Types 4 and 6 also use CheckBox4M but read properties 38 and 41 instead
                        ' of 13 and 15. These types do not overlap the earlier CheckBox4M group,
                        ' so neither branch overwrites the other.
                        If atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then 'все возможные типы
                            CheckBox4M.Checked = True
                            TextBox7M.Text = CStr(atr2(38).value).Replace(".", ",")
                            If atr2(41).value = 1 Then
                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2M.Tag = "0"
                            Else
                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2M.Tag = "1"
                            End If
                        End If
                        ' Three-line types 8, 9, 13 and 14 fill CheckBox5M from the same
                        ' properties 32 and 40 that the two-line branch uses.
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Or atr2(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Then 'все возможные типы
                            CheckBox5M.Checked = True
                            TextBox6M.Text = CStr(atr2(32).value).Replace(".", ",")
                            If atr2(40).value = 1 Then
                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1M.Tag = "0"
                            Else
                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1M.Tag = "1"
                            End If
                        End If
                        ' Types 8, 11, 12 and 13 fill CheckBox6M from properties 38 and 41, the
                        ' pair that two-line types use for CheckBox4M.
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Then 'все возможные типы
                            CheckBox6M.Checked = True
                            TextBox8M.Text = CStr(atr2(38).value).Replace(".", ",")
                            If atr2(41).value = 1 Then
                                Button3M.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button3M.Tag = "0"
                            Else
                                Button3M.BackgroundImage = My.Resources.Back.ToBitmap
                                Button3M.Tag = "1"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Repeats the filling for the unsuffixed controls with the same property
                    ' mapping, so any change to the M block above needs the same change here. An
                    ' exception stops only the rest of this block.
                    Try
                        TextBox1.Text = KL.Layer
                        Try
                            Dim TEKST_OZV As String = ""
                            TEKST_OZV = atr(0).TextString
                            If progIDstr = "NanoCAD.Application" Then
                                TEKST_OZV = TEKST_OZV.Replace("%%U", "") 'если nanocad
                            End If

                            Dim sentence As String = TEKST_OZV

                            Dim result() As String = (From m As Match In Regex.Matches(sentence, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                            If result.Length = 1 Then
                                TextBox3.Text = CInt(result(0)) + 1
                                TextBox2.Text = TEKST_OZV.Replace(result(0), "")
                            Else
                                TextBox3.Text = CInt(result(1)) + 1
                                TextBox2.Text = TEKST_OZV.Substring(0, TEKST_OZV.LastIndexOf(result(1)))
                            End If
                        Catch ex As Exception
                        End Try
                        CheckBox1.Checked = False
                        CheckBox3.Checked = False
                        CheckBox4.Checked = False
                        CheckBox5.Checked = False
                        CheckBox6.Checked = False
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then 'все возможные типы
                            CheckBox4.Checked = True
                            TextBox7.Text = CStr(atr2(13).value).Replace(".", ",")
                            If atr2(15).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2.Tag = "1"
                            End If
                        End If
                        If atr2(8).value = "3) 2 Линии" Or atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or atr2(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then 'все возможные типы
                            CheckBox1.Checked = True
                            TextBox4.Text = CStr(atr2(24).value + atr2(26).value).Replace(".", ",")
                        End If
                        If atr2(8).value = "7) 3 Линии" Or atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or atr2(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or atr2(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then 'все возможные типы
                            CheckBox1.Checked = True
                            CheckBox3.Checked = True
                            TextBox4.Text = CStr(atr2(24).value).Replace(".", ",")
                            TextBox5.Text = CStr(atr2(26).value).Replace(".", ",")
                        End If
                        If atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then 'все возможные типы
                            CheckBox5.Checked = True
                            TextBox6.Text = CStr(atr2(32).value).Replace(".", ",")
                            If atr2(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1.Tag = "1"
                            End If
                        End If
                        If atr2(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or atr2(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then 'все возможные типы
                            CheckBox4.Checked = True
                            TextBox7.Text = CStr(atr2(38).value).Replace(".", ",")
                            If atr2(41).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2.Tag = "1"
                            End If
                        End If
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Or atr2(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Then 'все возможные типы
                            CheckBox5.Checked = True
                            TextBox6.Text = CStr(atr2(32).value).Replace(".", ",")
                            If atr2(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1.Tag = "1"
                            End If
                        End If
                        If atr2(8).value = "8) 3 Линии с ВОЛС" Or atr2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or atr2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or atr2(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Then 'все возможные типы
                            CheckBox6.Checked = True
                            TextBox8.Text = CStr(atr2(38).value).Replace(".", ",")
                            If atr2(41).value = 1 Then
                                Button3.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button3.Tag = "0"
                            Else
                                Button3.BackgroundImage = My.Resources.Back.ToBitmap
                                Button3.Tag = "1"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Only the AutoCAD path draws here. Both routines receive the computed end
                    ' point, angle and picked block, and RIS is cleared between the two calls.
                    If progIDstr = "AutoCAD.Application" Then
                        VVOD = "1"
                        RISOVANIEM(Activdoc, TN, UGOL, VVOD, starBlock)  'построить новую
                        VVOD = "1"
                        RIS = 0
                        RISOVANIE(Activdoc, TN, UGOL, VVOD, starBlock) 'забарить старую
                    End If
                    ' The menu form opens at the current cursor position while the main form stays
                    ' hidden.
                    Try
                        Кабель_меню.Show()
                        Кабель_меню.Location = New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                    Catch ex As Exception
                    End Try
                Else
                    ' Reached for a block reference with another name. The form was not hidden, so
                    ' only a notice is shown.
                    Try
                        Dim TS As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                        TS.Height = rng.Next(100, 100)
                        Dim toaster As ToastForm
                        toaster = TS
                        toaster.Show()
                    Catch
                    End Try
                End If
            Else
                ' Reached when the picked entity is not a block reference; the form is still
                ' visible.
                Try
                    Dim TS As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    TS.Height = rng.Next(100, 100)
                    Dim toaster As ToastForm
                    toaster = TS
                    toaster.Show()
                Catch
                End Try
            End If
        Catch ex As Exception
        End Try
' FINISH is the common exit for failures after the selection prompt. Exceptions caught by the
' outer Try also arrive here, with flgload still 0.
FINISH:
        ' Only paths that set flgload = 1 show the form again; every other path leaves its
        ' visibility as it was.
        If flgload = 1 Then
            Me.Show()
        End If
    End Sub
End Class
