' Continues an existing cable line in the open AutoCAD or NanoCAD drawing from a block the user
' picks. The button handler attaches to CAD (AutoCAD only), checks that the form's required size
' fields are filled, brings the CAD window to the front and asks the user to pick an entity. From
' the picked block's dynamic properties and attributes it works out the segment end point and
' angle, fills the form's layer, name, number, code, line-count and fibre fields, and stores the
' end point, angle and block in shared fields for the drawing routines. Every failure path jumps
' to one exit label, which shows the form again when the error flag is set.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Management
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        ' Filled by GetEntity with the picked CAD entity and then accessed late-bound; the initial
        ' New Object is only a placeholder.
        Dim svc As New Object


        ' Three-element coordinate arrays (indices 0 to 2): point1A becomes the block insertion
        ' point and point2A the computed segment end.
        Dim point1A(2) As Double, point2A(2) As Double
        ' Error flag: 1 means the form must be shown again at metkaKL; paths that only show a
        ' message without setting it leave the form as it is.
        Dim cerrr = 0

        Dim ss$ = ""
        ' Only AutoCAD is attached here; for NanoCAD the existing AcadApp and Activdoc are used as
        ' they are.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End Try

            Try
                ' IsQuiescent is False while AutoCAD is running a command, and picking an entity
                ' then would fail; an exception from this check is swallowed and processing
                ' continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo metkaKL
                End If
            Catch ex As Exception
            End Try
        End If
        Try

            ' An empty field and "0" are both treated as unset; each checked option requires both
            ' its spacing and diameter fields.
            If (CheckBox1G.Checked) And (TextBox4G.Text = "" Or TextBox4G.Text = "0" Or TextBox6G.Text = "" Or TextBox6G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End If
            If (CheckBox3G.Checked) And (TextBox5G.Text = "" Or TextBox5G.Text = "0" Or TextBox8G.Text = "" Or TextBox8G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End If
            If (TextBox7G.Text = "" Or TextBox7G.Text = "0") Then
                MsgBox("Заполни диаметр ГНБ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End If
        Catch ex As Exception
        End Try
        Try
            If CheckBox7.Checked And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                MsgBox("Установи максимальную длину участка КЛ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End If

        Catch ex As Exception
        End Try
        Try
            ' Any selection other than the first item in ComboBox1 needs a non-zero radius in
            ' TextBox9.
            If Not ComboBox1.SelectedIndex = 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установи радиус КЛ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo metkaKL
            End If
        Catch ex As Exception
        End Try
        Try
            If CheckBox16.Checked Then
                If TextBox36.Text = "" Or TextBox36.Text = "0" Or TextBox37.Text = "" Or TextBox37.Text = "0" Then
                    MsgBox("Установи размеры камеры для ГШБ!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo metkaKL
                End If
            End If
        Catch ex As Exception
        End Try


        ' Brings the CAD main window to the front so the pick prompt is visible. If no process
        ' with that name exists, indexing (0) throws; with any other progIDstr the empty Process
        ' has no window handle. Both errors are ignored.
        Try
            'Создаем объект класса процесс
            Dim myProcessesAC As New Process
            If progIDstr = "AutoCAD.Application" Then
                'Присваиваем свойству процесс ID Автокада
                myProcessesAC = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                myProcessesAC = Process.GetProcessesByName("nano")(0)
            End If


            'Перемещяем Автокад на передний план
            SetForegroundWindow(myProcessesAC.MainWindowHandle)
        Catch ex As Exception

        End Try



        Try
            Try

                ' GetEntity returns the entity through svc and the pick point through acadPoint1;
                ' point2A takes that array but has its three elements overwritten below.
                If progIDstr = "AutoCAD.Application" Then
                    Dim acadPoint1 As Object = Nothing 'точка в пространстве будет записона сюда
                    Activdoc.Utility.GetEntity(svc, acadPoint1, "Выберите кабельную линию!")
                    point2A = CType(acadPoint1, Object)
                End If
                ' The NanoCAD branch passes point2A straight to GetEntity and copies the picked
                ' entity into svc afterwards.
                If progIDstr = "NanoCAD.Application" Then
                    Dim feature As Object
                    feature = Nothing
                    point2A = Nothing
                    Activdoc.Utility.GetEntity(feature, point2A, "Выберите кабельную линию!")
                    svc = feature
                End If

            Catch ex As Exception
                MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                cerrr = 1
                GoTo metkaKL
            End Try

            ' Only block references whose effective name is "Кабельная линия" or "Муфта" are
            ' continued; anything else only gets a message.
            If svc.ObjectName = "AcDbBlockReference" Then
                If svc.EffectiveName = "Кабельная линия" Or svc.EffectiveName = "Муфта" Then
                    Dim att = svc.GetAttributes
                    Dim AttributeArray = svc.GetDynamicBlockProperties
                    ' Dynamic property 8 holds the line-layout variant string, and the "15) Точка"
                    ' variant cannot be continued.
                    If AttributeArray(8).value = "15) Точка" Then
                        MsgBox("От точки продолжить НЕЛЬЗЯ (удали её)!!!", vbCritical + vbSystemModal, "Ошибка")
                        cerrr = 1
                        GoTo metkaKL
                    End If
                    ' The form is hidden while drawing; it is shown again only when cerrr is 1.
                    Me.Hide()
                    ' Z is forced to 0 so the end point and angle are computed in the XY plane.
                    point1A = svc.InsertionPoint
                    point1A(2) = 0
                    ' End point = insertion point + length (property 3) along the angle in radians
                    ' (property 4). For example, insertion (100, 50), length 20 and angle 0 give
                    ' (120, 50); angle π/2 gives (100, 70).
                    point2A(0) = point1A(0) + AttributeArray(3).value * Math.Cos(AttributeArray(4).value)
                    point2A(1) = point1A(1) + AttributeArray(3).value * Math.Sin(AttributeArray(4).value)
                    point2A(2) = 0
                    ' starBlock, UGOL and TN are shared with the drawing routines called below,
                    ' which continue from this block's end point and direction.
                    starBlock = svc

                    ' The angle is recomputed from the two points with CAD's own AngleFromXAxis,
                    ' which returns it measured from the X axis.
                    Dim ugolX As Double = Activdoc.Utility.AngleFromXAxis(point1A, point2A)

                    UGOL = ugolX
                    TN = point2A
                    Try
                        ' Fills the fields with the "G" suffix from the block layer and its first
                        ' attribute; any failure here leaves those fields unchanged without a
                        ' message.
                        TextBox1G.Text = svc.Layer
                        Try
                            Dim txtKL$ = ""
                            txtKL = att(0).TextString
                            If progIDstr = "NanoCAD.Application" Then
                                ' NanoCAD can return the "%%U" underline control code inside
                                ' attribute text; it is removed so it does not end up in the name.
                                txtKL = txtKL.Replace("%%U", "")
                            End If
                            Dim res2 = txtKL

                            ' Each match starts with a run of digits. With one match, for example
                            ' "КЛ-5", the number becomes 6 and the name becomes "КЛ-". With two or
                            ' more, for example "Л1-12", the second match "12" gives 13 and the
                            ' name is the text before its last occurrence, "Л1-".
                            Dim pattern = "[0-9]+(\[0-9]+)?"
                            Dim matches = From m As Match In Regex.Matches(res2, pattern) Select m
                            Dim allIntegers = matches.Select(Function(match) match.Value).ToArray()
                            If allIntegers.Length = 1 Then
                                TextBox3G.Text = CInt(allIntegers(0)) + 1
                                ' Replace removes every occurrence of the digits, not only the
                                ' trailing number. When there is no match at all, allIntegers(1)
                                ' throws and the catch skips both fields.
                                TextBox2G.Text = txtKL.Replace(allIntegers(0), "")
                            Else
                                TextBox3G.Text = CInt(allIntegers(1)) + 1
                                TextBox2G.Text = txtKL.Substring(0, txtKL.LastIndexOf(allIntegers(1)))
                            End If
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    Try
                        ' Same parsing as above, written to the fields without the "G" suffix.
                        TextBox1.Text = svc.Layer
                        Try
                            Dim txtKL$ = ""
                            txtKL = att(0).TextString
                            If progIDstr = "NanoCAD.Application" Then
                                txtKL = txtKL.Replace("%%U", "")
                            End If
                            Dim res2 = txtKL

                            Dim pattern = "[0-9]+(\[0-9]+)?"
                            Dim matches = From m As Match In Regex.Matches(res2, pattern) Select m
                            Dim allIntegers = matches.Select(Function(match) match.Value).ToArray()
                            If allIntegers.Length = 1 Then
                                TextBox3.Text = CInt(allIntegers(0)) + 1
                                TextBox2.Text = txtKL.Replace(allIntegers(0), "")
                            Else
                                TextBox3.Text = CInt(allIntegers(1)) + 1
                                TextBox2.Text = txtKL.Substring(0, txtKL.LastIndexOf(allIntegers(1)))
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            Dim textKod$ = ""
                            ' The project code is the attribute text before "#". If there is no
                            ' "#", Substring(0, -1) throws and the code step is skipped. An empty
                            ' code also leaves ComboBox11 unchanged.
                            If svc.EffectiveName = "Кабельная линия" Then
                                textKod = att(5).TextString
                                textKod = textKod.Substring(0, textKod.IndexOf("#"))
                                If Not textKod = "" Then
                                    ' A code not present in ComboBox11 aborts the whole command
                                    ' and shows the form again.
                                    If ComboBox11.Items.Contains(textKod) Then
                                        ComboBox11.Text = textKod
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbCritical + vbSystemModal, "Ошибка")
                                        cerrr = 1
                                        GoTo metkaKL
                                    End If

                                End If
                            End If


                            If svc.EffectiveName = "Муфта" Then
                                ' For a coupling the code sits in attribute 20 and is cut at "#"
                                ' and then at "^"; a missing "^" throws and skips the selection.
                                textKod = att(20).TextString

                                textKod = textKod.Substring(0, textKod.IndexOf("#"))
                                textKod = textKod.Substring(0, textKod.IndexOf("^"))

                                If Not textKod = "" Then
                                    If ComboBox11.Items.Contains(textKod) Then
                                        ComboBox11.Text = textKod
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbCritical + vbSystemModal, "Ошибка")
                                        cerrr = 1
                                        GoTo metkaKL
                                    End If
                                End If
                            End If


                            If svc.EffectiveName = "ГНБ" Then
                                textKod = att(7).TextString


                                textKod = textKod.Substring(0, textKod.IndexOf("#"))

                                If Not textKod = "" Then
                                    If ComboBox11.Items.Contains(textKod) Then
                                        ComboBox11.Text = textKod
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", vbCritical + vbSystemModal, "Ошибка")
                                        cerrr = 1
                                        GoTo metkaKL
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try


                        ' All five layout checkboxes are cleared first; the variant checks below
                        ' are independent Ifs that can each set several of them.
                        CheckBox1.Checked = False
                        CheckBox3.Checked = False
                        CheckBox4.Checked = False
                        CheckBox5.Checked = False
                        CheckBox6.Checked = False
                        ' Variant strings overlap between blocks. For example, "8) 3 Линии с ВОЛС"
                        ' matches this block and the ones at 268, 302 and 316, so CheckBox1, 3, 4,
                        ' 5 and 6 all end up checked.
                        If AttributeArray(8).value = "8) 3 Линии с ВОЛС" Or AttributeArray(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or AttributeArray(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or AttributeArray(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then


                            CheckBox4.Checked = True
                            ' Decimal points from CAD are turned into commas for display in the
                            ' form's text boxes.
                            TextBox7.Text = CType(AttributeArray(13).value, String).Replace(".", ",")
                            ' A direction property equal to 1 shows the Forward image with Tag
                            ' "0"; any other value shows Back with Tag "1".
                            If AttributeArray(15).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2.Tag = "1"
                            End If
                        End If

                        If AttributeArray(8).value = "3) 2 Линии" Or AttributeArray(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or AttributeArray(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or AttributeArray(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then

                            CheckBox1.Checked = True
                            ' For two-line variants the single spacing field gets the combined
                            ' value of dynamic properties 24 and 26.
                            TextBox4.Text = CType(AttributeArray(24).value + AttributeArray(26).value, String).Replace(".", ",")
                        End If
                        If AttributeArray(8).value = "7) 3 Линии" Or AttributeArray(8).value = "8) 3 Линии с ВОЛС" Or AttributeArray(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or AttributeArray(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or AttributeArray(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or AttributeArray(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or AttributeArray(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or AttributeArray(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then


                            CheckBox1.Checked = True
                            CheckBox3.Checked = True
                            ' Three-line variants split the same two properties into two separate
                            ' spacing fields.
                            TextBox4.Text = CType(AttributeArray(24).value, String).Replace(".", ",")
                            TextBox5.Text = CType(AttributeArray(26).value, String).Replace(".", ",")

                        End If
                        If AttributeArray(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or AttributeArray(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then


                            CheckBox5.Checked = True
                            TextBox6.Text = CType(AttributeArray(32).value, String).Replace(".", ",")
                            If AttributeArray(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1.Tag = "1"
                            End If
                        End If
                        ' Properties 38 and 41 feed the lower fibre fields here (TextBox7,
                        ' Button2) and, for the three-line variants at 316, TextBox8 and Button3.
                        If AttributeArray(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or AttributeArray(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then

                            CheckBox4.Checked = True
                            TextBox7.Text = CType(AttributeArray(38).value, String).Replace(".", ",")
                            If AttributeArray(41).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                Button2.Tag = "1"
                            End If
                        End If
                        If AttributeArray(8).value = "8) 3 Линии с ВОЛС" Or AttributeArray(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or AttributeArray(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or AttributeArray(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then


                            CheckBox5.Checked = True
                            TextBox6.Text = CType(AttributeArray(32).value, String).Replace(".", ",")
                            If AttributeArray(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                Button1.Tag = "1"
                            End If
                        End If

                        If AttributeArray(8).value = "8) 3 Линии с ВОЛС" Or AttributeArray(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or AttributeArray(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or AttributeArray(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then

                            CheckBox6.Checked = True
                            TextBox8.Text = CType(AttributeArray(38).value, String).Replace(".", ",")
                            If AttributeArray(41).value = 1 Then
                                Button3.BackgroundImage = My.Resources.Forward.ToBitmap
                                Button3.Tag = "0"
                            Else
                                Button3.BackgroundImage = My.Resources.Back.ToBitmap
                                Button3.Tag = "1"
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' The drawing routines run only for AutoCAD. ss is set to "1" again before the
                    ' second call, so both calls get the same value whatever the first one does
                    ' with it, and RIS is reset to 0 before RISOVANIE.
                    If progIDstr = "AutoCAD.Application" Then
                        ss = "1"
                        RISOVANIEG(Activdoc, TN, UGOL, ss, starBlock)
                        ss = "1"
                        RIS = 0
                        RISOVANIE(Activdoc, TN, UGOL, ss, starBlock)
                    End If
                    ' The follow-up menu opens at the mouse cursor; if showing it fails, nothing
                    ' else happens.
                    Try
                        Кабель_меню.Show()
                        Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                    Catch ex As Exception

                    End Try
                Else
                    ' cerrr stays 0 on this path; the form was not hidden, so it stays visible.
                    MsgBox("Выбери кабельную линию (кроме ГНБ)!!!", vbCritical + vbSystemModal, "Ошибка")
                End If
            Else
                MsgBox("Выбери кабельную линию (кроме ГНБ)!!!", vbCritical + vbSystemModal, "Ошибка")
            End If
        Catch ex As Exception
            ' Any unexpected error in the pick-and-fill sequence sets cerrr without a message, so
            ' the form reappears.
            cerrr = 1
        End Try
' Single exit point for every GoTo in the handler, including jumps out of Try blocks.
metkaKL:
        If cerrr = 1 Then
            ' Shows the form again after an error, including when it was hidden at 129.
            MyBase.Show()
        End If
    End Sub

End Class
