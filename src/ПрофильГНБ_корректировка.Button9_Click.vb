' Rescales a ГНБ crossing profile in the document held in Activdoc0 to the scales chosen in
' ComboBox1 (vertical) and ComboBox2 (horizontal), and can shift it vertically by the TextBox5
' value. It then re-links the drill blocks and recomputes the levels shown on the crossing points.
' The click runs through these steps in order: guards and a confirmation, then reading and writing
' the document's custom properties, then an optional check that nothing falls below the scale,
' then the rescale passes over model space. After those it rebuilds the ellipses, analyses the
' drills, corrects the crossing-point marks, regenerates and zooms. The old scales are read from
' the custom properties and the new ones are written back, so the next run compares against them.
' Every early exit and the normal end pass through label 10, which hides and resets the progress
' bar and shows Button9 again.
Imports System.Runtime.InteropServices

Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button9 is hidden while a rescale runs, so it cannot be clicked twice. Any GoTo 10,
    ''' including one after Close(), still reaches the cleanup at the label that makes it visible
    ''' again.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            ' The caption is compared with a fixed text, and on a match nothing in the document is
            ' touched. Any exception raised by the check itself is swallowed, and the run then
            ' continues.
            If Me.Text = "НЕ шаблон профиля закрытого перехода!!!" Then
                MsgBox("Откорректировать можно только профиль закрытого перехода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 10
            End If
        Catch ex As Exception
        End Try

        ' The check for a running instance and the busy check run only for this ProgID. For any
        ' other value, AcadApp is not reassigned here, and the run goes straight to the
        ' confirmation.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            'проверяем запущен ли автокад
            Try
                ' GetActiveObject attaches to an instance already registered as running and throws
                ' when there is none. That throw is the only way to reach the "not running"
                ' message.
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 10
            End Try
            'а теперь, проверяю, не занята ли программа
            Try
                ' A busy state ends the run before any question is asked. If the state query
                ' itself throws, the check is ignored and the run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
            Catch ex As Exception
            End Try
        End If
        Dim a As String, b As String, c As MsgBoxResult, d As MsgBoxStyle
        ' TopMostMsg is added to the style flags along with the question icon, and the answer
        ' decides whether anything is changed.
        a = "Вы уверены, что хотите откорректировать ПРОФИЛЬ ЗАКРЫТОГО ПЕРЕХОДА???" : d = MsgBoxStyle.YesNoCancel : b = "Сообщение" : c = MsgBox(a, d + MsgBoxStyle.Question + TopMostMsg, b)
        ' Only a Yes answer reaches the Else branch. Every other listed result leaves the handler
        ' through the cleanup at label 10.
        If c = vbNo Or c = vbCancel Or c = vbAbort Or c = vbIgnore Then
        Else
            ' Both conditions sit on one line, and the Close and the jump belong to the inner If.
            ' A bore diameter is therefore required only when CheckBox1 is ticked, and an empty or
            ' "0" entry closes the form.
            If CheckBox1.Checked Then If TextBox1.Text = "" Or TextBox1.Text = "0" Then MsgBox("Установите диаметр скважины!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Close() : GoTo 10
            '      **************************** КОРРЕКТИРУЕМ ВСЮ ИНФОРМАЦИЮ **********************************
            Dim p1(2) As Double, p2(2) As Double, lin_gab(1000, 8) As Object, ik As Integer = 0
            Try
                Try
                    ' If the document cannot be activated, the form is closed and the run ends
                    ' before any property is read.
                    Activdoc0.Activate()
                Catch ex As Exception
                    MsgBox("Файл профиля был закрыт, закройте/откройте корректировку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Close() : GoTo 10
                End Try

                ' The 100 defaults stand in when the stored scale properties cannot be read, so a
                ' drawing without them is treated as 1:100 in both directions.
                Dim Mv = 100.0, Mh = 100.0, summary_shifr As String = "", summary_var As String = "", summary_diametr_bur As String = ""
                Try
                    Dim st As String = ""
                    ' All five reads share one Try, so the first key that throws skips every read
                    ' after it. For example, if the vertical scale key is missing, both Mv and Mh
                    ' stay 100 and all three summary strings stay empty. CDbl parses with the
                    ' current culture.
                    Activdoc0.SummaryInfo.GetCustomByKey("Масштаб вертикальный", st) : Mv = CDbl(st) : Activdoc0.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", st) : Mh = CDbl(st)
                    Activdoc0.SummaryInfo.GetCustomByKey("Шифр проекта", st) : summary_shifr = st : Activdoc0.SummaryInfo.GetCustomByKey("Вариант скважины", st) : summary_var = st
                    Activdoc0.SummaryInfo.GetCustomByKey("Диаметр скважины", st) : summary_diametr_bur = st
                Catch ex As Exception
                End Try
                'проверяем изменены ли диаметр скважины или вариант:
                Try
                    ' An empty shift box becomes "0", so every later test of TextBox5 treats "no
                    ' entry" the same as "no shift".
                    If TextBox5.Text = "" Then TextBox5.Text = "0"
                Catch
                End Try
                ' A property is written only when the form value differs from the stored one. Each
                ' write has its own Try, so one failure does not block the others.
                If TextBox6.Text <> summary_shifr Then
                    Try : Activdoc0.SummaryInfo.SetCustomByKey("Шифр проекта", TextBox6.Text) : Catch ev As System.Exception : End Try
                End If
                If ComboBox3.Text <> summary_var Then
                    Try : Activdoc0.SummaryInfo.SetCustomByKey("Вариант скважины", ComboBox3.Text) : Catch ev As System.Exception : End Try
                End If
                ' The stored diameter is updated only when CheckBox1 is ticked, matching the guard
                ' that required a non-zero diameter in that case.
                If CheckBox1.Checked Then
                    If TextBox1.Text <> summary_diametr_bur Then
                        Try : Activdoc0.SummaryInfo.SetCustomByKey("Диаметр скважины", TextBox1.Text) : Catch ev As System.Exception : End Try
                    End If
                End If

                'проверяем изменены ли масштабы или заданы ли они вручную:
                Try
                    ' This is the trigger for the whole rescale, and the same test recurs later.
                    ' The scale texts lose their "1:" prefix and are compared as strings with the
                    ' stored numbers. For example, "1:200" against Mv = 100 compares "200" with
                    ' "100" and triggers; "1:100" against 100 matches.
                    If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                        Dim bbb22
                        Try
                            bbb22 = Activdoc0.DimStyles("Профиль ГНБ")
                        Catch err As System.Exception
                        End Try
                        Try
                            ' The zoom window is fixed. It also leaves p2 at (33, 55), which the
                            ' final zoom uses if no "Сетка ГНБ" block overwrites it.
                            p1(0) = 1 : p1(1) = 39 : p2(0) = 33 : p2(1) = 55 : Activdoc0.Application.ZoomWindow(p1, p2)
                        Catch ev As System.Exception
                        End Try
                        Dim modelSpace = Activdoc0.ModelSpace
                        ' The progress range is one step per model-space entity. Hiding Button9
                        ' keeps it out of reach until label 10 restores it.
                        ProgressBar1.Minimum = 0 : ProgressBar1.Maximum = modelSpace.Count : ProgressBar1.Value = 0 : ProgressBar1.Step = 1 : ProgressBar1.Visible = True : Button9.Visible = False
                        ' The ratios are the new denominator over the old, and coordinates are
                        ' later divided by them. For example, going from 1:100 to 1:200 gives kh =
                        ' 2, so a point at X = 50 moves to X = 25. x0 is the origin about which X
                        ' is scaled.
                        Dim x0 = 0.0, yy0 = 1.0, kh = CDbl(ComboBox2.Text.Replace("1:", "")) / Mh, kv = CDbl(ComboBox1.Text.Replace("1:", "")) / Mv
                        ' The new denominators are stored before any entity moves, so later
                        ' comparisons in this run and the next run see them as the current scales.
                        Activdoc0.SummaryInfo.SetCustomByKey("Масштаб вертикальный", ComboBox1.Text.Replace("1:", "")) : Activdoc0.SummaryInfo.SetCustomByKey("Масштаб горизонтальный", ComboBox2.Text.Replace("1:", ""))
                        ' The shift typed in TextBox5 is divided by kv to turn it into drawing
                        ' units at the new vertical scale. For example, 10 with kv = 2 gives sm_up
                        ' = 5, and a negative entry moves the profile down.
                        Dim sm_up = CDbl(TextBox5.Text) / kv 'смещение профиля по вертикали
                        Dim y0 = 0.0
                        If TextBox5.Text <> "0" And TextBox5.Text <> "" Then 'смещение точки отсчета
                            Dim TextBox555 = ""
                            ' The reference level is stored with a decimal point and parsed after
                            ' swapping it for a comma. The shift is then subtracted, and the
                            ' result is written back with a point. For example, "12.5" with sm_up
                            ' = 5 is stored as "7.5".
                            Activdoc0.SummaryInfo.GetCustomByKey("Точка отсчета", TextBox555) : y0 = CDbl(TextBox555.Replace(".", ",")) - sm_up
                            Activdoc0.SummaryInfo.SetCustomByKey("Точка отсчета", CStr(y0).Replace(",", "."))
                        End If
                        ' A downward shift is checked against every affected entity before
                        ' anything is moved. The progress range is doubled because this pre-pass
                        ' and the rescale pass each step once per entity.
                        If sm_up < 0 Then
                            ProgressBar1.Maximum = CInt(2 * modelSpace.Count)
                            Try
                                Dim pt0(2) As Double, pt1(2) As Double
                                ' The loop index is typed Object and passed straight to the COM
                                ' Item call. Each entity is tested by its type name and, for block
                                ' references, by its effective name.
                                For i236 As Object = 0 To modelSpace.Count - 1 Step 1
                                    ProgressBar1.PerformStep()
                                    If modelSpace.Item(i236).ObjectName = "AcDbLine" Then
                                        pt0 = modelSpace.Item(i236).StartPoint
                                        pt1 = modelSpace.Item(i236).EndPoint
                                        ' Only lines with both ends right of the origin are
                                        ' tested, using the same Y transform the rescale pass will
                                        ' apply later.
                                        If pt0(0) > 0 And pt1(0) > 0 Then
                                            pt0(1) = pt0(1) / kv + sm_up : pt1(1) = pt1(1) / kv + sm_up
                                            ' Leaving here skips all edits, because the pre-pass
                                            ' only reads entities. Any point whose new Y would be
                                            ' negative stops the whole run.
                                            If pt0(1) < 0 Or pt1(1) < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                        End If
                                    End If
                                    If modelSpace.Item(i236).ObjectName = "AcDbBlockReference" Then
                                        If modelSpace.Item(i236).EffectiveName = "Коммуникация" Then
                                            ' For "Коммуникация", dynamic property 0 is tested as
                                            ' the level instead of the insertion point Y, which is
                                            ' the value the rescale pass later divides by kv and
                                            ' shifts.
                                            Dim j11 = modelSpace.Item(i236).getdynamicblockproperties : pt1 = modelSpace.Item(i236).Insertionpoint
                                            If pt1(0) > 0 Then If j11(0).value / kv + sm_up < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                        End If
                                        ' These marker blocks, and the two checks after them, are
                                        ' tested by insertion Y, and only when the insertion X is
                                        ' right of the origin.
                                        If modelSpace.Item(i236).EffectiveName = "Обозначение" Or modelSpace.Item(i236).EffectiveName = "Забор №1" Or modelSpace.Item(i236).EffectiveName = "Забор №2" Or modelSpace.Item(i236).EffectiveName = "Рельс" Or modelSpace.Item(i236).EffectiveName = "Для точки" Then
                                            Try
                                                Dim j11 = modelSpace.Item(i236).getdynamicblockproperties : pt1 = modelSpace.Item(i236).Insertionpoint
                                                If pt1(0) > 0 Then If pt1(1) / kv + sm_up < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                            Catch : End Try
                                        End If
                                        If modelSpace.Item(i236).EffectiveName = "Скважина ГНБ" Then
                                            Dim j11 = modelSpace.Item(i236).getdynamicblockproperties : pt1 = modelSpace.Item(i236).Insertionpoint
                                            If pt1(0) > 0 Then If pt1(1) / kv + sm_up < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                        End If
                                        If modelSpace.Item(i236).EffectiveName = "точка ГНБ" Then
                                            Try
                                                pt1 = modelSpace.Item(i236).Insertionpoint
                                                If pt1(0) > 0 Then If pt1(1) / kv + sm_up < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                            Catch : End Try
                                        End If
                                        ' Unlike the other blocks, machine blocks are checked
                                        ' whatever their X position.
                                        If modelSpace.Item(i236).EffectiveName = "Машина ГНБ" Then
                                            Try
                                                pt1 = modelSpace.Item(i236).Insertionpoint
                                                If pt1(1) / kv + sm_up < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                            Catch : End Try
                                        End If
                                    End If
                                Next
                            Catch : End Try
                        End If
                        Dim kkk = 0
                        Try
                            ' Machine blocks move as the entry point they stand on, X by kh and Y
                            ' by kv, then are scaled about their new insertion point by 1 / kv.
                            For i1 As Object = 0 To modelSpace.Count - 1 Step 1
                                If modelSpace.Item(i1).ObjectName = "AcDbBlockReference" Then
                                    If modelSpace.Item(i1).EffectiveName = "Машина ГНБ" Then
                                        Try
                                            Dim pt0(2) As Double, pt1(2) As Double
                                            Dim j11 = modelSpace.Item(i1).getdynamicblockproperties : Dim atr = modelSpace.Item(i1).GetAttributes : pt1 = modelSpace.Item(i1).Insertionpoint
                                            If j11(35).value = 0S Then
                                                pt1(0) = pt1(0) / kh : pt1(1) = pt1(1) / kv + sm_up
                                                modelSpace.Item(i1).Insertionpoint = pt1
                                            Else
                                                pt1(0) = pt1(0) / kh : pt1(1) = pt1(1) / kv + sm_up
                                                modelSpace.Item(i1).Insertionpoint = pt1
                                            End If
                                            ' The level check uses the moved insertion point, the
                                            ' same test the pre-pass applied.
                                            If pt1(1) < 0 Then MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 10
                                            modelSpace.Item(i1).ScaleEntity(pt1, 1 / kv)
                                        Catch ee As Exception
                                        End Try
                                        kkk += 1
                                    End If
                                End If
                            Next
                        Catch : End Try
                        ' The rescale pass continues the progress count from the pre-pass when one
                        ' ran. Each entity is matched by type and block name, and most transforms
                        ' apply only to entities right of the origin.
                        For i1 As Object = 0 To modelSpace.Count - 1 Step 1 'сами полилинии коммуникаций (не затрагиваем эл. провода, только если изменилась высота шкалы, то и их...)
                            ProgressBar1.PerformStep()
                            Dim pt0(2) As Double, pt1(2) As Double
                            If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                                If modelSpace.Item(i1).ObjectName = "AcDbLine" Then
                                    Try
                                        pt0 = modelSpace.Item(i1).StartPoint : pt1 = modelSpace.Item(i1).EndPoint
                                        ' Lines with either end at X ≤ 0 are left as they are, so
                                        ' geometry on the scale side of the origin keeps its
                                        ' position and size.
                                        If pt0(0) > 0 And pt1(0) > 0 Then
                                            ' X is scaled about x0 by 1/kh, and Y is divided by kv
                                            ' and then shifted by sm_up. For example, with kh = 2,
                                            ' kv = 2 and sm_up = 5, the point (40, 30) becomes
                                            ' (20, 20).
                                            If pt0(0) > x0 And pt1(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh : pt0(1) = pt0(1) / kv + sm_up : pt1(0) = x0 + (pt1(0) - x0) / kh : pt1(1) = pt1(1) / kv + sm_up
                                            If pt0(0) > x0 And pt1(0) = x0 Or pt0(0) = x0 And pt1(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh : pt0(1) = pt0(1) / kv + sm_up : pt1(0) = x0 + (pt1(0) - x0) / kh : pt1(1) = pt1(1) / kv + sm_up
                                            If pt0(0) < x0 And pt1(0) < x0 Then pt0(0) = x0 - (x0 - pt0(0)) / kh : pt0(1) = pt0(1) / kv + sm_up : pt1(0) = x0 - (x0 - pt1(0)) / kh : pt1(1) = pt1(1) / kv + sm_up
                                            If pt0(0) < x0 And pt1(0) = x0 Or pt0(0) = x0 And pt1(0) < x0 Then pt0(0) = x0 - (x0 - pt0(0)) / kh : pt0(1) = pt0(1) / kv + sm_up : pt1(0) = x0 - (x0 - pt1(0)) / kh : pt1(1) = pt1(1) / kv + sm_up
                                            modelSpace.Item(i1).StartPoint = pt0 : modelSpace.Item(i1).EndPoint = pt1
                                        End If
                                    Catch ee As Exception
                                    End Try
                                End If
                                If modelSpace.Item(i1).ObjectName = "AcDbEllipse" Then
                                    Try
                                        ' Ellipses are not edited in place. A new centre and axis
                                        ' are queued in lin_gab, and the ellipses are deleted and
                                        ' recreated from the queue after this pass.
                                        pt0 = modelSpace.Item(i1).Center
                                        If pt0(0) > 0 Then
                                            pt0(0) = x0 + (pt0(0) - x0) / kh : pt0(1) = pt0(1) / kv + sm_up : pt0(2) = 0
                                            Try
                                                ' The queued major axis points along Y with a length
                                                ' of MajorRadius/kh, and the radius ratio is kv/kh.
                                                ' For example, MajorRadius 4 with kh = kv = 2 gives
                                                ' a half-axis of 2 and a ratio of 1. The ellipse
                                                ' keeps its layer.
                                                Dim pt_c(2) As Double, pt_v(2) As Double : pt_c = pt0 : pt_c(2) = 0 : pt_v(0) = 0 : pt_v(1) = modelSpace.Item(i1).MajorRadius / kh : pt_v(2) = 0
                                                lin_gab(ik, 0) = pt_c : lin_gab(ik, 1) = pt_v : lin_gab(ik, 2) = kv / kh : lin_gab(ik, 3) = modelSpace.Item(i1).Layer : ik += 1
                                            Catch ee As Exception
                                            End Try
                                        End If
                                    Catch ee As Exception
                                    End Try
                                End If
                            End If
                            ' The ratio test here repeats the outer trigger, so every named block
                            ' below is updated only on a rescale or a shift. "Скважина ГНБ" and
                            ' the later blocks sit outside this inner test.
                            If modelSpace.Item(i1).ObjectName = "AcDbBlockReference" Then 'сами блоки коммуникаций
                                If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                                    If modelSpace.Item(i1).EffectiveName = "Коммуникация" Then
                                        Try
                                            Dim j11 = modelSpace.Item(i1).getdynamicblockproperties : pt0 = modelSpace.Item(i1).Insertionpoint
                                            If pt0(0) > 0 Then
                                                If pt0(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh
                                                ' The insertion Y of a communication is divided by
                                                ' kv only, without the shift. The shift goes into
                                                ' dynamic property 0, the level used by the pre-pass
                                                ' check.
                                                pt0(1) = pt0(1) / kv
                                                modelSpace.Item(i1).Insertionpoint = pt0
                                                ' Property 0 is updated before the outline code
                                                ' below reads it, so queued centres use the new
                                                ' level.
                                                j11(0).value = j11(0).value / kv + sm_up
                                                ' The type is read from property 8. This type
                                                ' divides property 12 by kh and property 14 by kv.
                                                If j11(8).value = "7) Кабели и телефоны №4" Then
                                                    j11(12).value = j11(12).value / kh
                                                    j11(14).value = j11(14).value / kv
                                                End If
                                                ' A plain pipe is switched to the "8) Пусто" type
                                                ' and replaced by one queued outline. The centre Y
                                                ' is level + property 2 / (2·kv), and the half-axis
                                                ' is property 2 / (2·kv). For example, a level of
                                                ' 10, property 2 = 1 and kv = 2 give a centre at
                                                ' 10.25 with a half-axis of 0.25.
                                                If j11(8).value = "1) Труба" Then
                                                    j11(8).value = "8) Пусто"
                                                    Try
                                                        Dim pt3(2) As Double
                                                        pt3(0) = pt0(0) : pt3(1) = j11(0).value + j11(2).value / (2 * kv) : pt3(2) = 0
                                                        Dim pt4(2) As Double
                                                        pt4(0) = 0 : pt4(1) = j11(2).value / (2 * kv) : pt4(2) = 0
                                                        lin_gab(ik, 0) = pt3 : lin_gab(ik, 1) = pt4 : lin_gab(ik, 2) = kv / kh : lin_gab(ik, 3) = "Профиль_Коммуникации" : ik += 1
                                                    Catch ee As Exception
                                                    End Try
                                                End If
                                                ' A pipe in a casing becomes two queued outlines on
                                                ' the same layer, one sized from property 2 and one
                                                ' from property 6, both centred at the block's new
                                                ' X.
                                                If j11(8).value = "2) Труба с футляром" Then
                                                    j11(8).value = "8) Пусто"
                                                    Try
                                                        Dim pt3(2) As Double
                                                        pt3(0) = pt0(0) : pt3(1) = j11(0).value + j11(2).value / (2 * kv) : pt3(2) = 0
                                                        Dim pt4(2) As Double
                                                        pt4(0) = 0 : pt4(1) = j11(2).value / (2 * kv) : pt4(2) = 0
                                                        lin_gab(ik, 0) = pt3 : lin_gab(ik, 1) = pt4 : lin_gab(ik, 2) = kv / kh : lin_gab(ik, 3) = "Профиль_Коммуникации" : ik += 1
                                                    Catch ee As Exception
                                                    End Try
                                                    Try
                                                        Dim pt3(2) As Double
                                                        pt3(0) = pt0(0) : pt3(1) = j11(0).value + j11(6).value / (2 * kv) : pt3(2) = 0
                                                        Dim pt4(2) As Double
                                                        pt4(0) = 0 : pt4(1) = j11(6).value / (2 * kv) : pt4(2) = 0
                                                        lin_gab(ik, 0) = pt3 : lin_gab(ik, 1) = pt4 : lin_gab(ik, 2) = kv / kh : lin_gab(ik, 3) = "Профиль_Коммуникации" : ik += 1
                                                    Catch ee As Exception
                                                    End Try
                                                End If
                                                ' For this type, property 16 is divided by kh and
                                                ' property 18 by kv.
                                                If j11(8).value = "3) Сооружение" Then
                                                    j11(16).value = j11(16).value / kh : j11(18).value = j11(18).value / kv
                                                End If
                                            End If
                                        Catch ee As Exception
                                        End Try
                                    End If
                                    ' Marker blocks right of the origin move like line ends: X is
                                    ' scaled about x0 by 1/kh, and Y is divided by kv and then
                                    ' shifted.
                                    If modelSpace.Item(i1).EffectiveName = "Обозначение" Or modelSpace.Item(i1).EffectiveName = "Забор №1" Or modelSpace.Item(i1).EffectiveName = "Забор №2" Or modelSpace.Item(i1).EffectiveName = "Рельс" Or modelSpace.Item(i1).EffectiveName = "Для точки" Then
                                        Try
                                            Dim j11 = modelSpace.Item(i1).getdynamicblockproperties : pt0 = modelSpace.Item(i1).Insertionpoint
                                            If pt0(0) > 0 Then
                                                If pt0(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh
                                                pt0(1) = pt0(1) / kv + sm_up
                                                modelSpace.Item(i1).Insertionpoint = pt0
                                            End If
                                        Catch ee As Exception
                                        End Try
                                    End If
                                    ' The scale block changes only when a ratio changes, not for a
                                    ' shift alone. Properties 1, 3, 6, 8 and 10 are each divided
                                    ' by kh and then shifted by sm_up.
                                    If modelSpace.Item(i1).EffectiveName = "ШКАЛА" Then
                                        If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Then
                                            Try
                                                Dim j11 = modelSpace.Item(i1).getdynamicblockproperties
                                                j11(1).value = j11(1).value / kh + sm_up : j11(3).value = j11(3).value / kh + sm_up : j11(6).value = j11(6).value / kh + sm_up : j11(8).value = j11(8).value / kh + sm_up : j11(10).value = j11(10).value / kh + sm_up
                                            Catch ee As Exception
                                            End Try
                                        End If
                                    End If
                                    ' The sheet border is moved wherever it lies: X is divided by
                                    ' kh, Y by kh and then shifted, and Z is reset to 0.
                                    If modelSpace.Item(i1).EffectiveName = "Граница листа" Then
                                        Try
                                            pt0 = modelSpace.Item(i1).Insertionpoint
                                            If pt0(0) > 0 Then
                                                pt0(0) = pt0(0) / kh
                                            Else
                                                pt0(0) = pt0(0) / kh
                                            End If
                                            pt0(1) = pt0(1) / kh + sm_up : pt0(2) = 0
                                            modelSpace.Item(i1).Insertionpoint = pt0
                                        Catch ee As Exception
                                        End Try
                                    End If
                                    ' Tiling keeps its Y. Only its X moves, and property 1 is
                                    ' always divided by kh, while property 3 is divided too unless
                                    ' it equals 20. For example, with kh = 2, property 3 = 40
                                    ' becomes 20, but 20 stays 20.
                                    If modelSpace.Item(i1).EffectiveName = "Замощение" Then 'для замощения
                                        Try
                                            Dim j11 = modelSpace.Item(i1).getdynamicblockproperties
                                            pt0 = modelSpace.Item(i1).Insertionpoint
                                            If pt0(0) > 0 Then
                                                If pt0(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh
                                                modelSpace.Item(i1).Insertionpoint = pt0
                                                If j11(3).value = 20 Then
                                                    j11(1).value = j11(1).value / kh
                                                Else
                                                    j11(1).value = j11(1).value / kh
                                                    j11(3).value = j11(3).value / kh
                                                End If
                                            End If
                                        Catch ee As Exception
                                        End Try
                                    End If
                                End If
                                ' Drill blocks right of the origin get X/kh and Y/kv + sm_up, with
                                ' Z reset. Their properties 2 and 21 are divided by kh.
                                If modelSpace.Item(i1).EffectiveName = "Скважина ГНБ" Then 'сама скважина
                                    Try
                                        Dim j11 = modelSpace.Item(i1).getdynamicblockproperties : Dim atr = modelSpace.Item(i1).GetAttributes : pt0 = modelSpace.Item(i1).Insertionpoint
                                        If pt0(0) > 0 Then
                                            pt0(0) = pt0(0) / kh : pt0(1) = pt0(1) / kv + sm_up : pt0(2) = 0
                                            modelSpace.Item(i1).Insertionpoint = pt0
                                            j11(2).value = j11(2).value / kh : j11(21).value = j11(21).value / kh
                                            ' When CheckBox1 is ticked, property 15 is not scaled
                                            ' here, because the crossing analysis sets it from
                                            ' TextBox1.
                                            If CheckBox1.Checked Then Else j11(15).value = j11(15).value / kh
                                            ' Property 5, the label's height, is kept 6 units above
                                            ' the rod's start, which moves by the vertical ratio. The
                                            ' offset is removed before scaling and added back
                                            ' after. For example, 26 over a start at 20 with kv = 2
                                            ' and no shift becomes (26 − 6) / 2 + 6 = 16 over 10. The
                                            ' crossing analysis below depends on this gap being 7 or 9.
                                            j11(5).value = (j11(5).value - 6) / kv + 6 + sm_up
                                            ' When property 17 is 1, it is set to 0 while
                                            ' properties 18 and 0 are divided by kh, and then set
                                            ' back to 1. Otherwise only property 0 is divided.
                                            If j11(17).value = 1S Then
                                                j11(17).value = 0S : j11(18).value = j11(18).value / kh : j11(0).value = j11(0).value / kh : j11(17).value = 1S
                                            Else
                                                j11(0).value = j11(0).value / kh
                                            End If
                                        End If
                                    Catch ee As Exception
                                    End Try
                                End If
                                ' Crossing points right of the origin get the usual X and Y
                                ' transform. Properties 0, 2 and 16 are treated as levels (divided
                                ' by kv, then shifted), while property 10 is divided by kv only.
                                If modelSpace.Item(i1).EffectiveName = "точка ГНБ" Then 'сами 2 точки ГНБ назначения и входа
                                    Try
                                        Dim j11 = modelSpace.Item(i1).getdynamicblockproperties : Dim atr = modelSpace.Item(i1).GetAttributes : pt0 = modelSpace.Item(i1).Insertionpoint
                                        If pt0(0) > 0 Then
                                            If pt0(0) > x0 Then pt0(0) = x0 + (pt0(0) - x0) / kh
                                            pt0(1) = pt0(1) / kv + sm_up
                                            modelSpace.Item(i1).Insertionpoint = pt0
                                            j11(0).value = j11(0).value / kv + sm_up
                                            j11(2).value = j11(2).value / kv + sm_up
                                            j11(10).value = j11(10).value / kv
                                            j11(16).value = j11(16).value / kv + sm_up
                                        End If
                                    Catch ee As Exception
                                    End Try
                                End If

                                ' Grid properties 0 and 2 are scaled as the grid's X and Y
                                ' extents, and property 4 is set to a fixed value.
                                If modelSpace.Item(i1).EffectiveName = "Сетка ГНБ" Then 'сетка ГНБ
                                    Try
                                        Dim j11 = modelSpace.Item(i1).getdynamicblockproperties
                                        j11(0).value = j11(0).value / kh : j11(2).value = j11(2).value / kv + sm_up : j11(4).value = "Убрать сетку"
                                        ' The grid's new extents become the far zoom corner. If
                                        ' several grids exist, the last one visited wins.
                                        p2(0) = j11(0).value : p2(1) = j11(2).value
                                    Catch ee As Exception
                                    End Try
                                End If
                            End If
                        Next
                    End If
                Catch : End Try
                ' Every ellipse at X > 0, as queued in the rescale pass, is deleted so the queued
                ' outlines can replace them. The walk runs from the end, so a delete moves no
                ' entity still to be checked.
                Try
                    ' Ellipses are replaced only when the rescale ran, since lin_gab is filled
                    ' only then.
                    If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                        Try
                            Dim modelSpace = Activdoc0.ModelSpace
                            For i1 As Object = modelSpace.Count - 1 To 0 Step -1
                                If modelSpace.Item(i1).ObjectName = "AcDbEllipse" Then
                                    ' Only ellipses whose centre is right of the origin are
                                    ' deleted, matching those queued in the rescale pass.
                                    If modelSpace.Item(i1).Center(0) > 0 Then modelSpace.Item(i1).Delete()
                                End If
                            Next
                        Catch ee As Exception
                        End Try
                        Try
                            ' One Try wraps the whole loop, so the first AddEllipse that throws
                            ' stops the recreation of every later row.
                            For i1 As Integer = 0 To ik - 1
                                ' Each queued row supplies the centre, the major-axis vector, the
                                ' radius ratio and the layer of one new ellipse.
                                Activdoc0.ModelSpace.AddEllipse(lin_gab(i1, 0), lin_gab(i1, 1), lin_gab(i1, 2)).Layer = lin_gab(i1, 3)
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Catch
                End Try
                '**************************************** АНАЛИЗИРУЕМ ПЕРЕСЕЧЕНИЯ ТРУБ **************************************
                Dim lin_trub(2000, 7) As Object, ikk = 0

                Try
                    ' The drill analysis runs after a scale change or when either checkbox is
                    ' ticked. A shift alone does not start it.
                    If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or CheckBox1.Checked Or CheckBox2.Checked Then
                        ' AutoCAD refuses to add a selection set whose name already exists, so any
                        ' leftover set with this name is deleted first.
                        Dim s1 As Object = Activdoc0.SelectionSets
                        For Each i1 In s1
                            If i1.Name = "Brirolio73" Then : i1.Delete() : Exit For : End If
                        Next
                        Dim pt(1) As Short, v(1) As Object
                        pt(0) = 0 : v(0) = "insert"
                        ' DXF group 0 limits the selection to inserts, and group 2 to this block
                        ' name or anonymous names. The backquote makes the first asterisk literal,
                        ' so dynamic-block instances with *U names are caught. EffectiveName then
                        ' filters them.
                        pt(1) = 2 : v(1) = "Скважина ГНБ,`*U*"
                        Dim ss1 = Activdoc0.SelectionSets.Add("Brirolio73")
                        ' Select mode 5 selects across the whole drawing through the filter above.
                        ss1.Select(5, , , pt, v)
                        ' If no rescale ran, the progress bar is reset to this selection's count.
                        ' Otherwise it keeps counting on from the rescale pass.
                        If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                        Else
                            ProgressBar1.Minimum = 0 : ProgressBar1.Maximum = ss1.Count : ProgressBar1.Value = 0 : ProgressBar1.Step = 1 : ProgressBar1.Visible = True : Button9.Visible = False
                        End If
                        Dim pr1 = 0, pr2 = 0
                        For Each i1 In ss1
                            ProgressBar1.PerformStep()
                            If i1.ObjectName = "AcDbBlockReference" Then
                                If i1.EffectiveName = "Скважина ГНБ" Then
                                    ' The end point is found from the start, the length in
                                    ' property 2 and the angle in property 3 in radians. For
                                    ' example, a start at (10, 20) with length 30 and angle 0 ends
                                    ' at (40, 20).
                                    Dim p_beg(2) As Double, p_end(2) As Double : p_beg = i1.Insertionpoint : Dim a_dyn = Nothing : a_dyn = i1.GetDynamicBlockProperties : p_end(0) = p_beg(0) + a_dyn(2).value * Math.Cos(a_dyn(3).value) : p_end(1) = p_beg(1) + a_dyn(2).value * Math.Sin(a_dyn(3).value)
                                    ' Only drills starting right of the origin are recorded, so
                                    ' ikk counts just those.
                                    If p_beg(0) > 0 Then
                                        Try
                                            If CheckBox1.Checked Then
                                                ' The diameter comes from TextBox1 divided by 1000
                                                ' when the first entry of ComboBox1 is selected, and
                                                ' by 2000 for the second. For example, 200 gives 0.2
                                                ' or 0.1.
                                                If ComboBox1.SelectedIndex = 0 Then a_dyn(15).value = CDbl(TextBox1.Text) / 1000 'от скважины 100 мм идет сетка ГНБ
                                                If ComboBox1.SelectedIndex = 1 Then a_dyn(15).value = CDbl(TextBox1.Text) / 2000 'от скважины 200 мм идет сетка ГНБ
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' The diameter recorded is the value of property 15 after
                                        ' any change just made.
                                        lin_trub(ikk, 0) = i1 : lin_trub(ikk, 1) = p_beg(0) : lin_trub(ikk, 2) = p_beg(1) : lin_trub(ikk, 3) = p_end(0) : lin_trub(ikk, 4) = p_end(1) : lin_trub(ikk, 5) = a_dyn(15).value : lin_trub(ikk, 6) = a_dyn(3).value : lin_trub(ikk, 7) = 0
                                        '--------ВАРИАНТ 1 - бурение 1н-2в
                                        Try
                                            ' The variant is set by the gap between property 5 and
                                            ' the start Y. A gap of 7 ± 0.1 marks variant 1 and 9
                                            ' ± 0.1 marks variant 2; for example, 27 over a start
                                            ' at 20 is variant 1. pr2 records that at least one
                                            ' drill was tagged.
                                            If a_dyn(5).value - p_beg(1) >= 6.9 And a_dyn(5).value - p_beg(1) <= 7.1 Then : lin_trub(ikk, 7) = 1 : pr2 = 1 : End If
                                            '--------ВАРИАНТ 2 - бурение 2н-1в
                                            If a_dyn(5).value - p_beg(1) >= 8.9 And a_dyn(5).value - p_beg(1) <= 9.1 Then : lin_trub(ikk, 7) = 2 : pr2 = 1 : End If
                                        Catch ex As Exception
                                        End Try
                                        ' A single drill running right to left sets pr1, which
                                        ' reverses the argument order of every SOPRB call below.
                                        If p_end(0) < p_beg(0) Then pr1 = 1
                                        ikk += 1
                                    End If
                                End If
                            End If
                        Next
                        '--------допускаем, что проекта, где копаем сверху вниз нет
                        If pr2 = 0 Then
                            ' These variables carry the previous pick between passes. ob2 and ob6
                            ' hold the dynamic properties and insertion point of the previously
                            ' picked drill, and i1 becomes 1 after the first pick.
                            Dim y_min As Double = 0 : Dim ob_vn As New Object : Dim ob_vn2 As New Object : Dim ob1 = Nothing, ob2 = Nothing, ob5 = Nothing, ob6 = Nothing, i1 = 0
                            For i253 As Integer = 0 To ikk - 1 Step 1 'копаем 1н-2в
                                ProgressBar1.PerformStep()
                                Dim y1 As Double = 100000
                                For j253 As Integer = 0 To ikk - 1 Step 1
                                    ' Each pass picks the smallest start X that is strictly above
                                    ' the last pick, giving an ascending walk over drills with
                                    ' start X below 100000. A start X equal to one already picked
                                    ' is never chosen, and a pass that finds nothing reuses the
                                    ' last pick.
                                    If lin_trub(j253, 1) < y1 And lin_trub(j253, 1) > y_min Then : y1 = lin_trub(j253, 1) : ob_vn = lin_trub(j253, 0) : End If
                                Next
                                ob1 = ob_vn.GetDynamicBlockProperties : ob5 = ob_vn.Insertionpoint : y_min = y1
                                ' From the second pick on, Профиль.SOPRB gets each adjacent pair
                                ' in X order. The current drill comes first when pr1 = 0, and the
                                ' previous one comes first otherwise.
                                Try : If i1 = 1 Then If pr1 = 0 Then Профиль.SOPRB(ob1, ob2, CType(ob5, Double()), CType(ob6, Double())) Else Профиль.SOPRB(ob2, ob1, CType(ob6, Double()), CType(ob5, Double()))
                                Catch err As System.Exception
                                End Try 'если пробурено, то корректируем обозначение
                                ' The drill just picked becomes the previous one for the next
                                ' pass.
                                i1 = 1 : ob_vn2 = ob_vn : ob2 = ob_vn2.GetDynamicBlockProperties : ob6 = ob_vn2.Insertionpoint
                            Next
                        Else
                            Try
                                Dim y_min As Double = 0 : Dim ob_vn As New Object : Dim ob_vn2 As New Object : Dim ob1 = Nothing, ob2 = Nothing, ob5 = Nothing, ob6 = Nothing, i1 = 0
                                For i253 As Integer = 0 To ikk - 1 Step 1 'копаем 1н-2в
                                    ' When variants exist, only drills tagged 1 are walked and
                                    ' paired here, in the same ascending order. Untagged drills
                                    ' get no pairing in this branch.
                                    If lin_trub(i253, 7) = 1 Then
                                        ProgressBar1.PerformStep()
                                        Dim y1 As Double = 100000
                                        For j253 As Integer = 0 To ikk - 1 Step 1
                                            If lin_trub(j253, 7) = 1 Then If lin_trub(j253, 1) < y1 And lin_trub(j253, 1) > y_min Then y1 = lin_trub(j253, 1) : ob_vn = lin_trub(j253, 0)
                                        Next
                                        ob1 = ob_vn.GetDynamicBlockProperties : ob5 = ob_vn.Insertionpoint : y_min = y1
                                        Try : If i1 = 1 Then If pr1 = 0 Then Профиль.SOPRB(ob1, ob2, CType(ob5, Double()), CType(ob6, Double())) Else Профиль.SOPRB(ob2, ob1, CType(ob6, Double()), CType(ob5, Double()))
                                        Catch err As System.Exception
                                        End Try 'если пробурено, то корректируем обозначение
                                        i1 = 1 : ob_vn2 = ob_vn : ob2 = ob_vn2.GetDynamicBlockProperties : ob6 = ob_vn2.Insertionpoint
                                    End If
                                Next
                            Catch : End Try
                            Try
                                Dim y_min As Double = 0 : Dim ob_vn As New Object : Dim ob_vn2 As New Object : Dim ob1 = Nothing, ob2 = Nothing, ob5 = Nothing, ob6 = Nothing, i1 = 0
                                ' Drills tagged 2 are walked and paired separately, starting again
                                ' from y_min = 0, so the two variants are never paired with each
                                ' other.
                                For i253 As Integer = 0 To ikk - 1 Step 1 'копаем 2н-1в
                                    If lin_trub(i253, 7) = 2 Then
                                        ProgressBar1.PerformStep()
                                        Dim y1 As Double = 100000
                                        For j253 As Integer = 0 To ikk - 1 Step 1
                                            If lin_trub(j253, 7) = 2 Then If lin_trub(j253, 1) < y1 And lin_trub(j253, 1) > y_min Then y1 = lin_trub(j253, 1) : ob_vn = lin_trub(j253, 0)
                                        Next
                                        ob1 = ob_vn.GetDynamicBlockProperties : ob5 = ob_vn.Insertionpoint : y_min = y1
                                        Try : If i1 = 1 Then If pr1 = 0 Then Профиль.SOPRB(ob1, ob2, CType(ob5, Double()), CType(ob6, Double())) Else Профиль.SOPRB(ob2, ob1, CType(ob6, Double()), CType(ob5, Double()))
                                        Catch err As System.Exception
                                        End Try 'если пробурено, то корректируем обозначение
                                        i1 = 1 : ob_vn2 = ob_vn : ob2 = ob_vn2.GetDynamicBlockProperties : ob6 = ob_vn2.Insertionpoint
                                    End If
                                Next
                            Catch : End Try
                        End If
                    End If
                Catch : End Try
                '--------------------КОРРЕКТИРУЕМ ОБОЗНАЧЕНИЯ ПЕРЕСЕЧЕНИЙ ТРУБ
                Try
                    ' Point marks are corrected only with CheckBox2 ticked and at least one drill
                    ' recorded. The CheckBox2 test also guarantees the drill analysis above ran.
                    If CheckBox2.Checked And ikk > 0 Then
                        Dim s1 As Object = Activdoc0.SelectionSets
                        For Each i1 In s1
                            ' A leftover set with this name is cleared for the same reason as
                            ' before the drill selection.
                            If i1.Name = "Brirolio78" Then : i1.Delete() : Exit For : End If
                        Next
                        Dim pt(1) As Short, v(1) As Object
                        pt(0) = 0 : v(0) = "insert"
                        ' The same insert-name filter is used, now for crossing-point blocks and
                        ' anonymous instances.
                        pt(1) = 2 : v(1) = "точка ГНБ,`*U*"
                        Dim ss1 = Activdoc0.SelectionSets.Add("Brirolio78")
                        ss1.Select(5, , , pt, v)
                        If ComboBox1.Text.Replace("1:", "") <> CStr(Mv) Or ComboBox2.Text.Replace("1:", "") <> CStr(Mh) Or (TextBox5.Text <> "0" And TextBox5.Text <> "") Then
                        Else
                            ' If no rescale ran, the progress range is reset to the number of
                            ' points selected.
                            ProgressBar1.Minimum = 0 : ProgressBar1.Maximum = ss1.Count : ProgressBar1.Value = 0 : ProgressBar1.Step = 1 : ProgressBar1.Visible = True : Button9.Visible = False
                        End If
                        For Each i1 In ss1
                            ProgressBar1.PerformStep()
                            If i1.ObjectName = "AcDbBlockReference" Then
                                If i1.EffectiveName = "точка ГНБ" Then
                                    Dim p_t(2) As Double : Dim a_dyn = Nothing : p_t = i1.Insertionpoint
                                    ' Only points right of the origin are corrected. Each one is
                                    ' tested against every recorded drill whose X range covers it.
                                    If p_t(0) > 0 Then
                                        a_dyn = i1.GetDynamicBlockProperties
                                        Try
                                            ' k66 counts the variant 1 and 2 drills found over
                                            ' this point, and the second one found switches the
                                            ' mark to the two-bore layout.
                                            Dim k66 = 0
                                            For j As Integer = 0 To ikk - 1 Step 1
                                                If lin_trub(j, 7) = 0 Then
                                                    ' The range test swaps start and end for drills
                                                    ' running leftward, so the point's X is always
                                                    ' checked between the smaller and the larger end.
                                                    If lin_trub(j, 3) > lin_trub(j, 1) Then
                                                        ' The level is the drill's axis Y interpolated at
                                                        ' the point's X, minus the vertical half-thickness d
                                                        ' / (2·cos θ). For example, a level drill from (10,
                                                        ' 20) to (40, 20) with d = 0.2 gives 19.9 at X = 25.
                                                        If lin_trub(j, 3) >= p_t(0) And lin_trub(j, 1) <= p_t(0) Then a_dyn(2).value = ((((lin_trub(j, 4) - lin_trub(j, 2)) * (p_t(0) - lin_trub(j, 1))) / (lin_trub(j, 3) - lin_trub(j, 1))) + lin_trub(j, 2)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                    Else
                                                        If lin_trub(j, 1) >= p_t(0) And lin_trub(j, 3) <= p_t(0) Then a_dyn(2).value = ((((lin_trub(j, 2) - lin_trub(j, 4)) * (p_t(0) - lin_trub(j, 3))) / (lin_trub(j, 1) - lin_trub(j, 3))) + lin_trub(j, 4)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                    End If
                                                End If
                                                'точки привязки, от место в пересечении труб
                                                If lin_trub(j, 7) = 1 Then
                                                    If lin_trub(j, 3) > lin_trub(j, 1) Then
                                                        If lin_trub(j, 3) >= p_t(0) And lin_trub(j, 1) <= p_t(0) Then
                                                            ' For variant 1, the first covering drill writes
                                                            ' property 18. On the second (k66 = 1), property 4
                                                            ' gets the two-bore label, property 18 takes
                                                            ' property 2's value, and property 2 takes the new
                                                            ' level.
                                                            a_dyn(18).value = ((((lin_trub(j, 4) - lin_trub(j, 2)) * (p_t(0) - lin_trub(j, 1))) / (lin_trub(j, 3) - lin_trub(j, 1))) + lin_trub(j, 2)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            If k66 = 1 Then a_dyn(4).value = "5) 2 прокола ( один под другим)" : a_dyn(18).value = a_dyn(2).value : a_dyn(2).value = ((((lin_trub(j, 4) - lin_trub(j, 2)) * (p_t(0) - lin_trub(j, 1))) / (lin_trub(j, 3) - lin_trub(j, 1))) + lin_trub(j, 2)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            k66 += 1
                                                        End If
                                                    Else
                                                        If lin_trub(j, 1) >= p_t(0) And lin_trub(j, 3) <= p_t(0) Then
                                                            a_dyn(18).value = ((((lin_trub(j, 2) - lin_trub(j, 4)) * (p_t(0) - lin_trub(j, 3))) / (lin_trub(j, 1) - lin_trub(j, 3))) + lin_trub(j, 4)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            If k66 = 1 Then a_dyn(4).value = "5) 2 прокола ( один под другим)" : a_dyn(18).value = a_dyn(2).value : a_dyn(2).value = ((((lin_trub(j, 2) - lin_trub(j, 4)) * (p_t(0) - lin_trub(j, 3))) / (lin_trub(j, 1) - lin_trub(j, 3))) + lin_trub(j, 4)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            k66 += 1
                                                        End If
                                                    End If
                                                End If
                                                If lin_trub(j, 7) = 2 Then
                                                    If lin_trub(j, 3) > lin_trub(j, 1) Then
                                                        If lin_trub(j, 3) >= p_t(0) And lin_trub(j, 1) <= p_t(0) Then
                                                            ' For variant 2, the first covering drill writes
                                                            ' property 2. On the second (k66 = 1), property 4
                                                            ' gets the two-bore label, property 2 takes property
                                                            ' 18's value, and property 18 takes the new level.
                                                            a_dyn(2).value = ((((lin_trub(j, 4) - lin_trub(j, 2)) * (p_t(0) - lin_trub(j, 1))) / (lin_trub(j, 3) - lin_trub(j, 1))) + lin_trub(j, 2)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            If k66 = 1 Then a_dyn(4).value = "5) 2 прокола ( один под другим)" : a_dyn(2).value = a_dyn(18).value : a_dyn(18).value = ((((lin_trub(j, 4) - lin_trub(j, 2)) * (p_t(0) - lin_trub(j, 1))) / (lin_trub(j, 3) - lin_trub(j, 1))) + lin_trub(j, 2)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            k66 += 1
                                                        End If
                                                    Else
                                                        If lin_trub(j, 1) >= p_t(0) And lin_trub(j, 3) <= p_t(0) Then
                                                            a_dyn(2).value = ((((lin_trub(j, 2) - lin_trub(j, 4)) * (p_t(0) - lin_trub(j, 3))) / (lin_trub(j, 1) - lin_trub(j, 3))) + lin_trub(j, 4)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            If k66 = 1 Then a_dyn(4).value = "5) 2 прокола ( один под другим)" : a_dyn(2).value = a_dyn(18).value : a_dyn(18).value = ((((lin_trub(j, 2) - lin_trub(j, 4)) * (p_t(0) - lin_trub(j, 3))) / (lin_trub(j, 1) - lin_trub(j, 3))) + lin_trub(j, 4)) - Math.Abs(lin_trub(j, 5) / (Math.Cos(lin_trub(j, 6)) * 2))
                                                            k66 += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    End If
                Catch : End Try
                ' The bar is filled because the step counts of the passes need not add up to its
                ' maximum.
                ProgressBar1.Value = ProgressBar1.Maximum
                Try
                    Dim s73 As String = "РЕГЕН"
                    ' The regenerate command is sent by its localized name, and the carriage
                    ' return submits it at the command line.
                    Activdoc0.SendCommand(s73 & vbCr)
                Catch ex As Exception
                End Try 'делаем регенерацию
                '--------------------КОРРЕКТИРУЕМ МАСШТАБ ОТОБРАЖЕНИЯ
                Try
                    p1(0) = 0 : p1(1) = 0
                    ' The zoom is skipped while either corner coordinate is 0. That covers runs
                    ' with no rescale, where p2 was never set. After a rescale without a grid
                    ' block, the zoom spans (0, 0) to (33, 55).
                    If Not p2(0) = 0 And Not p2(1) = 0 Then
                        Activdoc0.Application.ZoomWindow(p1, p2)
                    End If
                Catch : End Try
                ' The message is shown whenever the outer Try reaches this line. Errors swallowed
                ' by the inner Try blocks do not stop it.
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch
            End Try
        End If

10:     ProgressBar1.Visible = False : ProgressBar1.Value = 0 : Button9.Visible = True
    End Sub
End Class
