' Draws a chain of drilled-borehole segments in the open profile drawing, each one an inserted
' "Скважина ГНБ" dynamic block, through late-bound AutoCAD COM calls. After checking the
' allowed-bend value, the running AutoCAD instance and the drawing's subject, the handler hides
' the form. It then continues from the last drawn segment (Block1), or asks the user to pick one,
' and derives that segment's end point, slope and direction into shared state. Next it loops on
' point picks: each pick becomes a slope and an angle, which are checked against the previous
' segment's slope and the allowed bend, and then one or more blocks are inserted or a flat block
' is lengthened. After each segment the hand-off state (Block1, ptLast, objects, PRprocent,
' PRparam1, kof1, TN) moves forward and a row is appended to Профиль.MassivSCVA, so the next pick
' starts from the new end; cancelling a pick ends the loop and shows the form at the cursor.
Imports System.Runtime.InteropServices

Partial Public Class Кабель_ГНБ
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Профиль.CheckBox8.Checked = False
        Dim InsertionPoint1 As Object = New Object
        Dim objects As Object = Nothing
        Dim ptLast As Object = Nothing
        Dim objects2, InsertionPoint2 As Object
        ' point2 and Str_osn hold three coordinates (indices 0 to 2), in the form returned by the
        ' COM point calls and insertion points.
        Dim point2(2), Str_osn(2) As Double 'массив вставка
        Dim Atributes2 As Object
        ' ProverkaIzgiba is the slope, in percent, of the segment being built. It is rounded to
        ' whole percent when derived from a picked direction, and it becomes PRprocent for the
        ' next segment.
        Dim ProverkaIzgiba As Double = 0
        Dim dlina As Double
        Try
            ' dlina is the allowed bend: the largest difference, in the same percent units, that
            ' the rules below accept between the slope of a new segment and the previous one. CDbl
            ' parses with the current culture, and text it cannot convert ends the handler before
            ' AutoCAD is touched.
            dlina = CDbl(Профиль.TextBox102.Text)
        Catch ex As Exception
            MsgBox("Неверное значение допустимого изгиба!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Label1
        End Try
        Dim AcadApplication As Object
        ' The connection and busy checks run only for this ProgID. Later steps also gate the
        ' segment pick on the same string.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches to an AutoCAD instance that is already running. If none
                ' is registered it throws, and the handler stops with a message.
                AcadApplication = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApplication.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Label1
            End Try

            Try
                ' IsQuiescent is False while AutoCAD is in the middle of a command, so the handler
                ' stops instead of issuing prompts. An error from the state query itself is
                ' ignored and the checks go on.
                If AcadApplication.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Label1
                End If
            Catch ex As System.Exception
            End Try
        End If

        Try
            ' Segments can be drawn only into a drawing whose Subject summary property holds the
            ' closed-crossing profile text. If Activdoc1 no longer refers to an open drawing,
            ' reading it throws and the catch reports the profile as closed.
            If Activdoc1.SummaryInfo.Subject <> "Профиль закрытого перехода" Then
                MsgBox("Сважину можно построить только в профиле закрытого перехода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Label1
            End If
        Catch ex As Exception
            MsgBox("Профиль закрытого перехода был закрыт!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Label1
        End Try

        'активация приложения
        Try
            ' Brings the first process named acad to the front, so the prompts that follow take
            ' input in the drawing. If no such process exists, indexing the empty array throws;
            ' every failure in this step is ignored.
            Dim oProcess As New Process()
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                oProcess = Process.GetProcessesByName("acad")(0)
            End If
            SetForegroundWindow(oProcess.MainWindowHandle)
        Catch ex As Exception
        End Try

        ' The form stays hidden during the picks. Every exit after this point calls Me.Show; the
        ' earlier jumps to Label1 happen before hiding, so they need no Show.
        Me.Hide()

        ' This outer Try ends the pick loop. An error not handled further in, usually a cancelled
        ' GetPoint, lands in its Catch, which restores the form.
        Try
' Zade is re-entered after a rejected segment or start point. In those cases Block1 is set to
' Nothing first, so the late-bound access below throws and the pick prompt in the Catch runs.
Zade:       Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    ' If Block1 still holds the last segment from an earlier run, its end point is
                    ' reused as the start without a prompt. TN is recomputed only for a block
                    ' named "Скважина ГНБ". PRprocent, PRparam1, kof1 and kof2 keep the values
                    ' left by the previous segment.
                    If Block1.ObjectName = "AcDbBlockReference" Then
                        If Block1.EffectiveName = "Скважина ГНБ" Then
                            Atributes2 = Block1.GetAttributes
                            objects = Block1.GetDynamicBlockProperties
                            ptLast = Block1.Insertionpoint
                            Try
                                ' End point = insertion point + length (property 2) along the
                                ' angle (property 3, in radians). Example: insertion (10, 20),
                                ' length 6 and angle 355° give TN ≈ (10 + 5.977, 20 − 0.523) =
                                ' (15.977, 19.477). A failure here leaves TN unchanged.
                                TN(0) = ptLast(0) + (objects(2).value * Math.Cos(objects(3).value))
                                TN(1) = ptLast(1) + (objects(2).value * Math.Sin(objects(3).value))
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception
                Try
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        Dim PickPoint As Object = Nothing
                        ' GetEntity puts the picked entity into Block1. Cancelling or picking
                        ' empty space raises an error; the Catch below turns it into a toast and
                        ' ends the handler.
                        Activdoc1.Utility.GetEntity(Block1, PickPoint, "Выберите скважину/штангу ГНБ!")
                        If Block1.ObjectName = "AcDbBlockReference" Then
                            If Block1.EffectiveName = "Скважина ГНБ" Then
                                Atributes2 = Block1.GetAttributes
                                objects = Block1.GetDynamicBlockProperties
                                ptLast = Block1.Insertionpoint
                                'углы обеих скважин
                                PRparam1 = objects(3).value 'угол текущей скважины
                                TN(0) = ptLast(0) + (objects(2).value * Math.Cos(objects(3).value))
                                TN(1) = ptLast(1) + (objects(2).value * Math.Sin(objects(3).value))
                                ' In the zero-angle mode the previous slope is taken as 0.
                                ' Otherwise it is read from attribute 0, whose text this handler
                                ' writes as "i=" plus the slope; the prefix is stripped before the
                                ' implicit conversion.
                                If objects(20).value = "2) Угол 0 градусов" Then
                                    PRprocent = 0
                                Else
                                    PRprocent = Atributes2(0).Textstring.ToString.Replace("i=", "") 'угол предыдущей скважины
                                End If
                                ' Setting kof to 0 enables the bend rules for the first segment
                                ' drawn from a picked block.
                                kof = 0 'чтобы не было изменения ориентации штанги и скважины
                                ' kof1 records the vertical direction of the previous segment: 0
                                ' when its start is higher than its end (descending), 1 when it is
                                ' lower (ascending), 2 when level. The same coding is refreshed
                                ' after each new segment.
                                If ptLast(1) > TN(1) Then
                                    kof1 = 0 'текущая выше предыдущей
                                End If
                                If ptLast(1) < TN(1) Then
                                    kof1 = 1 'текущая ниже предыдущей
                                End If
                                If ptLast(1) = TN(1) Then
                                    kof1 = 2 'изгиб на одном уровне
                                End If
                                ' kof2 records the horizontal direction: 1 when the segment runs
                                ' toward larger X, 2 toward smaller X. Equal X leaves kof2 as it
                                ' was. Only this pick path sets kof2; segments drawn later keep
                                ' it.
                                If ptLast(0) < TN(0) Then
                                    kof2 = 1 'ниже лево
                                End If
                                If ptLast(0) > TN(0) Then
                                    kof2 = 2 'выше право
                                End If
                            Else
                                ' A block reference with another name is rejected. Clearing Block1
                                ' makes the access at Zade throw again, which brings the pick
                                ' prompt back.
                                Block1 = Nothing
                                GoTo Zade
                            End If
                        Else
                            ' A non-block entity is rejected in the same way and the prompt
                            ' repeats.
                            Block1 = Nothing
                            GoTo Zade
                        End If
                    End If
                Catch
                    Try
                        ' Random.Next returns its lower bound when both bounds are equal, so the
                        ' toast always gets 2000 and a height of 100. A failure to show it is
                        ' ignored; the form is then restored and the handler ends.
                        Dim MyToast = New ToastForm(rng.Next(2000, 2000), "Выберите скважину/штангу ГНБ!!!")
                        MyToast.Height = rng.Next(100, 100)
                        MyToast.Show()
                    Catch
                    End Try
                    Me.Show()
                    GoTo Label1
                End Try
            End Try

Zade2:      Try
                ' The toast only prompts the user. Failures to show it are ignored and drawing
                ' goes on.
                Dim MyToast = New ToastForm(rng.Next(2000, 2000), "Укажите точку штанги/скважины!")
                MyToast.Height = rng.Next(100, 100)
                MyToast.Show()
            Catch ex As System.Exception

            End Try
            ' A start point below Y = 0 cannot be continued. Block1 is cleared so that Zade asks
            ' for another segment.
            If TN(1) < 0 Then
                MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Block1 = Nothing
                GoTo Zade
            End If


Label10:
            ' GetPoint draws a rubber band from TN and returns three coordinates. Pressing Esc
            ' raises an error that leaves through the outer Catch, which is how the user stops
            ' adding segments.
            point2 = Activdoc1.Utility.GetPoint(TN, "Укажите следующую точку")
            ' Z is forced to 0, so stored end points lie in the profile plane.
            point2(2) = 0 '2d точки
ZADE1:      'точка вниз
            ' Points below Y = 0 and points straight above or below TN are refused and the pick
            ' repeats. A vertical segment would have no finite percent slope, because the tangent
            ' of 90° is unbounded.
            If point2(1) < 0 Then
                MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Label10
            End If
            'нарушение прямой
            If TN(0) = point2(0) Then            'проверка вертикали
                MsgBox("Такого изгиба быть не может!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Label10
            End If
            ' Segments toward larger X. A chain whose previous segment ran toward smaller X (kof2
            ' = 2) cannot turn back, so such a pick is silently dropped and a new point is
            ' requested.
            If TN(0) < point2(0) Then  'текущая левее

                Select Case kof2 'предыдущая/текущая скважинa
                    Case 2 'обратный изгиб

                        GoTo Label10 ' предыдущая выше чем текущая
                    Case Else
                        Try
                            ' AngleFromXAxis gives the direction TN→point2 in radians,
                            ' counterclockwise from the X axis, in the range 0 to 2π. Rightward
                            ' picks below TN therefore fall just under 2π.
                            Dim u As Double = Activdoc1.Utility.AngleFromXAxis(TN, point2)
                            ' osn is the straight picked distance; the fill loop uses it up in
                            ' steps of PRparam2.
                            Dim osn As Double = Math.Sqrt((TN(0) - point2(0)) * (TN(0) - point2(0)) + (TN(1) - point2(1)) * (TN(1) - point2(1)))
                            Dim PRparam2 As Double
                            Dim kof3 As Integer
                            ' Slope in whole percent, taken from the direction rounded to whole
                            ' degrees. Example: a pick 10 right and 1 down gives 354.29°, rounded
                            ' to 354°; tan is −0.1051, so ProverkaIzgiba = 11.
                            ProverkaIzgiba = System.Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format((u / Math.PI) * 180, "0.")) * Math.PI / 180)))
                            ' The block is inserted at TN with unit scale and no rotation. Its
                            ' direction comes only from dynamic property 3, which is set below.
                            InsertionPoint1 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)
                            Atributes2 = InsertionPoint1.GetAttributes()
                            objects2 = InsertionPoint1.GetDynamicBlockProperties()
                            InsertionPoint2 = InsertionPoint1.Insertionpoint
                            ' The segment length comes from TextBox100. Text that does not convert
                            ' throws, and the handler ends with the template message.
                            PRparam2 = Профиль.TextBox100.Text
                            objects2(2).value = PRparam2
                            ' The bend rules apply only when kof is 0. Otherwise the picked
                            ' direction is used unchanged, in the Else further down.
                            If kof = 0 Then
                                ' With CheckBox10 checked, the new segment may copy the previous
                                ' angle and slope (u = PRparam1) instead of the picked ones. After
                                ' the cases below, a final clamp limits any remaining change to
                                ' dlina.
                                If Профиль.CheckBox10.Checked = True Then
                                    'текущая ниже предыдущей точки уровня таблицы
                                    If TN(1) > point2(1) Then 'проверка вертикали
                                        ' Descending pick: the previous segment is continued
                                        ' unchanged if the pick is steeper than it, or if the
                                        ' previous segment ascended.
                                        If (PRprocent < ProverkaIzgiba Or kof1 = 1) Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                    End If
                                    'текущая на одной точке уровня таблицы
                                    If TN(1) = point2(1) Then 'проверка вертикали
                                        ' Level pick (slope 0): the previous segment is continued
                                        ' if it ascended. The first test would also continue it
                                        ' for a negative PRprocent.
                                        If PRprocent < ProverkaIzgiba Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                        If kof1 = 1 Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                    End If

                                    If TN(1) < point2(1) Then 'проверка вертикали
                                        ' Ascending pick: the previous segment is continued if it
                                        ' was steeper and did not descend. After a descent, the
                                        ' new segment keeps descending at the previous slope minus
                                        ' dlina, floored at 0. Example: previous 8 and dlina 5
                                        ' give 3%, at angle 360° − 1.72°, stored as 358°.
                                        If PRprocent > ProverkaIzgiba And kof1 <> 0 Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                        If kof1 = 0 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            ' The angle is rebuilt from the slope: 2π −
                                            ' atan(slope/100) points down and to the right,
                                            ' rounded to whole degrees like the slope itself. For
                                            ' 8%, 360 − 4.57 = 355.43, stored as 355°.
                                            u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    objects2(3).value = u ' значение угла
                                    ' Final clamp: if the slope still differs from the previous
                                    ' one by more than dlina, descending and level picks get the
                                    ' previous slope minus dlina (not below 0), pointing down.
                                    ' Ascending picks get the previous slope plus dlina, pointing
                                    ' up. Example: previous 2, ascending pick 12, dlina 4 gives
                                    ' 6%.
                                    If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                        If (TN(1) > point2(1)) Or (TN(1) = point2(1)) Then 'проверка вертикали
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                        If TN(1) < point2(1) Then
                                            ProverkaIzgiba = PRprocent + dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            ' atan(slope/100) on its own points up and to the
                                            ' right; 6% gives 3.43°, stored as 3°.
                                            u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                        'изменение угла и ориентации
                                        objects2(3).value = u ' значение угла
                                    End If
                                Else
                                    'актив изгиб уж с положительным углом следующий
                                    If TN(1) > point2(1) Then            'проверка вертикали
                                        ' Descending pick without CheckBox10, after a descent: the
                                        ' slope is kept within dlina of the previous slope on
                                        ' either side. Example: previous 5, pick 15, dlina 4 gives
                                        ' 9%. A pick already within dlina keeps its picked
                                        ' direction.
                                        If kof1 = 0 Then 'текущая выше предыдущей
                                            If ProverkaIzgiba > PRprocent Then
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent + dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                                End If
                                            Else
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent - dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                                End If
                                            End If
                                        End If
                                        ' After an ascent, the slope first drops by dlina, and the
                                        ' segment turns downward only with whatever lies past
                                        ' zero. Example: previous 3 and dlina 5 give a 2% descent,
                                        ' but previous 8 gives a 3% ascent, so the picked
                                        ' direction is ignored.
                                        If kof1 = 1 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = Math.Abs(PRprocent - dlina)
                                                u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            Else
                                                u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If

                                        ' After a level segment, a descent is capped at the
                                        ' previous slope plus dlina when the difference exceeds
                                        ' dlina.
                                        If kof1 = 2 Then
                                            If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                ProverkaIzgiba = PRprocent + dlina
                                                If ProverkaIzgiba < 0 Then
                                                    ProverkaIzgiba = 0
                                                End If
                                                u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If
                                    ' Ascending pick, the mirror case. After an ascent the slope
                                    ' stays within dlina of the previous one. After a descent the
                                    ' previous slope is reduced by dlina and turns upward only
                                    ' with the remainder past zero.
                                    If TN(1) < point2(1) Then            'проверка вертикали
                                        If kof1 = 1 Then
                                            If ProverkaIzgiba > PRprocent Then
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent + dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                                End If
                                            Else
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent - dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                                End If
                                            End If
                                        End If
                                        If kof1 = 0 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = Math.Abs(PRprocent - dlina)
                                                u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            Else
                                                u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If
                                        ' After a level segment, an ascent is capped at the
                                        ' previous slope plus dlina.
                                        If kof1 = 2 Then
                                            If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                ProverkaIzgiba = PRprocent + dlina
                                                If ProverkaIzgiba < 0 Then
                                                    ProverkaIzgiba = 0
                                                End If
                                                u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If
                                    'текущая на одной точке уровня таблицы 
                                    If TN(1) = point2(1) Then            'проверка вертикали
                                        ' Level pick: after a descent the new segment still
                                        ' descends at the previous slope minus dlina (floored at
                                        ' 0), and after an ascent it still ascends in the same
                                        ' way. After a level segment the picked direction stays.
                                        If kof1 = 0 Then 'предыдущая выше
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format((Math.PI * 2 - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                        If kof1 = 1 Then 'изменение угла и ориентации текущей скважины
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format((Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    'изменение угла
                                    objects2(3).value = u ' значение угла
                                End If
                            Else
                                ' When kof is not 0, the picked direction and its rounded slope
                                ' are used without bend rules.
                                objects2(3).value = u ' значение угла
                            End If
                            ' kof3 = 1 marks a segment merged into the previous block. It skips
                            ' the geometry, property setup and SOPRB call below.
                            kof3 = 0
                            If ProverkaIzgiba = 0 Then
                                ' A zero slope after a zero slope deletes the fresh block and
                                ' lengthens the previous block (Block1) by PRparam2 instead, so a
                                ' flat run stays one block. Example: a flat block of length 6 with
                                ' PRparam2 = 6 becomes 12, and its label is written with one
                                ' decimal.
                                If PRprocent = 0 Then
                                    InsertionPoint1.Delete()
                                    InsertionPoint1 = Block1
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = objects2(2).value + PRparam2

                                    Atributes2(2).Textstring = "L=" + Format(objects2(2).value, "0.0")
                                    Str_osn = InsertionPoint1.Insertionpoint
                                    ' With angle 0, cos 0 = 1 and sin 0 = 0, so the end lies at
                                    ' the insertion point shifted right by the whole length.
                                    ' Property 0 receives that length and property 21 half of it.
                                    point2(0) = Str_osn(0) + (objects2(2).value * Math.Cos(0))
                                    point2(1) = Str_osn(1) + (objects2(2).value * Math.Sin(0))
                                    objects2(0).value = objects2(2).value
                                    objects2(21).value = objects2(2).value / 2
                                    kof3 = 1
                                Else
                                    ' First flat segment after a sloped one: the new block is
                                    ' switched to the zero-angle mode, which a later pick of this
                                    ' block reads back as slope 0. Property 21 gets half its
                                    ' length.
                                    objects2(20).value = "2) Угол 0 градусов"
                                    objects2(21).value = objects2(2).value / 2
                                    Atributes2(2).Textstring = "L=" + Профиль.TextBox100.Text
                                End If
                            End If

                            ' Normal path for a new block: its end point, wall thickness, depth
                            ' offset, horizontal extent and labels are filled in.
                            If kof3 = 0 Then
                                Try
                                    ' If reading the properties fails, point2 stays at the picked
                                    ' point.
                                    point2(0) = TN(0) + (objects2(2).value * Math.Cos(objects2(3).value))
                                    point2(1) = TN(1) + (objects2(2).value * Math.Sin(objects2(3).value))
                                Catch ex As Exception

                                End Try
                                ' TextBox101 is divided by 1000 before being stored. Text that
                                ' does not convert throws, and the handler ends with the template
                                ' message.
                                objects2(15).Value = CDbl(Профиль.TextBox101.Text) / 1000 'Толщина стенки
                                ' ComboBox10 chooses an offset of 6, 7 or 9 that is added to the
                                ' start Y. Any other index leaves property 5 untouched.
                                If Профиль.ComboBox10.SelectedIndex = 0 Then
                                    objects2(5).Value = TN(1) + 6 'глубина закладки
                                End If
                                If Профиль.ComboBox10.SelectedIndex = 1 Then
                                    objects2(5).Value = TN(1) + 7 'глубина закладки
                                End If
                                If Профиль.ComboBox10.SelectedIndex = 2 Then
                                    objects2(5).Value = TN(1) + 9 'глубина закладки
                                End If
                                ' Property 0 holds the horizontal extent; for example, length 6 at
                                ' 355° gives 5.977.
                                objects2(0).value = Math.Abs(TN(0) - point2(0))
                                ' Attribute 0 receives "i=" plus the slope, which is the text a
                                ' later pick of this block parses back into PRprocent.
                                Atributes2(0).Textstring = "i=" & ProverkaIzgiba
                                Atributes2(1).Textstring = "L=" + Профиль.TextBox100.Text
                                If TN(1) > point2(1) Then            'проверка вертикали

                                End If
                                If TN(1) = point2(1) Then 'проверка вертикали

                                End If

                                ' Only ascending segments get property 18 set to half the
                                ' horizontal extent and property 17 set to 1.
                                If TN(1) < point2(1) Then 'проверка вертикали
                                    objects2(18).Value = Math.Abs(TN(0) - point2(0)) / 2 'середина
                                    objects2(17).Value = CShort(1) 'показывать синий квадрат
                                End If
                                ' Профиль.SOPRB receives the new block's properties and insertion
                                ' point first, then those of the previous block. The previous
                                ' values are still in objects and ptLast because the hand-off
                                ' happens afterwards.
                                If kof = 0 Then
                                    Call Профиль.SOPRB(objects2, objects, InsertionPoint2, ptLast)
                                End If
                            End If
                            ' Hand-off: the new or lengthened block becomes the previous segment
                            ' for the next pick. Its slope and angle become PRprocent and
                            ' PRparam1, and kof1 is reclassified from this segment's start and
                            ' end.
                            Block1 = InsertionPoint1
                            ptLast = InsertionPoint2
                            objects = objects2
                            PRprocent = ProverkaIzgiba
                            PRparam1 = u
                            kof = 0 'чтобы не было изменения ориентации штанги и скважины
                            If TN(1) > point2(1) Then            'проверка вертикали
                                kof1 = 0 'текущая выше предыдущей
                            End If
                            If TN(1) < point2(1) Then 'проверка вертикали
                                kof1 = 1 'текущая ниже предыдущей
                            End If
                            If TN(1) = point2(1) Then 'проверка вертикали
                                kof1 = 2 'изгиб на одном уровне
                            End If
                            ' TN moves to the segment's end, so the next GetPoint and the next
                            ' segment start there.
                            TN(0) = point2(0)
                            TN(1) = point2(1)
                            TN(2) = point2(2)
                            ' Each segment appends a row to Профиль.MassivSCVA holding the block,
                            ' kof1, the slope, the angle, a copy of the end point and kof.
                            ' TN.Clone copies the array, so later moves of TN leave stored rows
                            ' intact. KolSCVA rises only after all six stores; an error skips the
                            ' rise, and the next segment writes the same row.
                            Try
                                Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof

                                Профиль.KolSCVA = Профиль.KolSCVA + 1
                            Catch ex As Exception

                            End Try

                            ' Fill mode: the first segment already covers PRparam2 of the picked
                            ' distance, and segments with the same slope and angle are added while
                            ' at least PRparam2 remains. Example: osn 25 and PRparam2 6 give four
                            ' segments in total, with 1 left over.
                            If Профиль.CheckBox8.Checked = False Then
                                osn = osn - PRparam2
                                GoTo Label100

' Flat fill lengthens the current block by PRparam2 instead of inserting another one, so the run
' stays one block and its end moves right.
Label99:                        If ProverkaIzgiba = 0 Then
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = objects2(2).value + PRparam2
                                    Atributes2(2).Textstring = "L=" + Format(objects2(2).value, "0.0")
                                    Str_osn = InsertionPoint1.Insertionpoint
                                    point2(0) = Str_osn(0) + (objects2(2).value * Math.Cos(0))
                                    point2(1) = Str_osn(1) + (objects2(2).value * Math.Sin(0))
                                    objects2(0).value = objects2(2).value
                                    objects2(21).value = objects2(2).value / 2

                                    Block1 = InsertionPoint1
                                    ptLast = InsertionPoint2
                                    objects = objects2
                                    kof = 0 'чтобы не было изменения ориентации штанги и скважины
                                    TN(0) = point2(0)
                                    TN(1) = point2(1)
                                    TN(2) = point2(2)
                                    osn = osn - PRparam2
                                Else
                                    ' Sloped fill inserts a new block at TN with the same length
                                    ' and angle u. Unlike the first segment, it does not call
                                    ' SOPRB. kof1, PRprocent and PRparam1 stay as set, since every
                                    ' repeat has the same direction and slope.
                                    InsertionPoint1 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = PRparam2
                                    objects2(3).value = u
                                    Try
                                        point2(0) = TN(0) + (objects2(2).value * Math.Cos(objects2(3).value))
                                        point2(1) = TN(1) + (objects2(2).value * Math.Sin(objects2(3).value))
                                    Catch ex As Exception

                                    End Try
                                    ' Same wall-thickness and depth setup as the first segment,
                                    ' based on the current start Y.
                                    objects2(15).Value = CDbl(Профиль.TextBox101.Text) / 1000 'Толщина стенки
                                    If Профиль.ComboBox10.SelectedIndex = 0 Then
                                        objects2(5).Value = TN(1) + 6 'глубина закладки
                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 1 Then
                                        objects2(5).Value = TN(1) + 7 'глубина закладки
                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 2 Then
                                        objects2(5).Value = TN(1) + 9 'глубина закладки
                                    End If
                                    objects2(0).value = Math.Abs(TN(0) - point2(0))
                                    ' Repeated blocks carry the same slope label as the first one.
                                    Atributes2(0).Textstring = "i=" & ProverkaIzgiba
                                    Atributes2(1).Textstring = "L=" + Профиль.TextBox100.Text
                                    If TN(1) < point2(1) Then 'проверка вертикали
                                        objects2(18).Value = Math.Abs(TN(0) - point2(0)) / 2 'середина
                                        objects2(17).Value = CShort(1) 'показывать синий квадрат
                                    End If
                                    Block1 = InsertionPoint1
                                    ptLast = InsertionPoint2
                                    objects = objects2
                                    kof = 0 'чтобы не было изменения ориентации штанги и скважины
                                    TN(0) = point2(0)
                                    TN(1) = point2(1)
                                    TN(2) = point2(2)
                                    osn = osn - PRparam2
                                End If
                                ' Repeats are recorded in MassivSCVA the same way. A flat
                                ' lengthening stores the same block again in a new row.
                                Try
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof

                                    Профиль.KolSCVA = Профиль.KolSCVA + 1
                                Catch ex As Exception

                                End Try
' Loop test, reached directly after the first segment and after each repeat.
Label100:                       If osn >= PRparam2 Then
                                    GoTo Label99
                                End If
                            End If
                        Catch ex As Exception
                            ' A failure while building, for example a block without the expected
                            ' attributes or dynamic properties, ends the handler with this message
                            ' and restores the form.
                            MsgBox("Работайте в оригинальных шаблонах!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Show()
                            GoTo Label1
                        End Try
                End Select
            End If
Label1002:
            ' Segments toward smaller X. After a rightward segment, TN has just been set equal to
            ' point2, so this test fails and control goes on to the next pick.
            If TN(0) > point2(0) Then  'текущая правее
                Select Case kof2 'предыдущая/текущая скважинa
                    ' A chain whose previous segment ran toward larger X (kof2 = 1) cannot
                    ' reverse, so the pick is dropped.
                    Case 1 'обратный изгиб
                        GoTo Label10
                    Case Else
                        Try
                            ' For leftward picks AngleFromXAxis lies strictly between π/2 and
                            ' 3π/2. Example: a pick 10 left and 1 down gives 185.71°, rounded to
                            ' 186°; tan is 0.1051, so the slope is 11.
                            Dim u As Double = Activdoc1.Utility.AngleFromXAxis(TN, point2)
                            Dim osn As Double = Math.Sqrt((TN(0) - point2(0)) * (TN(0) - point2(0)) + (TN(1) - point2(1)) * (TN(1) - point2(1)))
                            Dim PRparam2 As Double
                            Dim kof3 As Integer
                            ProverkaIzgiba = System.Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format((u / Math.PI) * 180, "0.")) * Math.PI / 180)))
                            ' The 40% warning appears only when kof is 1, and this handler itself
                            ' only ever sets kof to 0. The warning does not stop the segment from
                            ' being drawn.
                            If kof = 1 Then
                                If ProverkaIzgiba > 40 Then
                                    Try
                                        Dim MyToast = New ToastForm(rng.Next(2000, 2000), "Угол более 40% - нежелательно!")
                                        MyToast.Height = rng.Next(100, 100)
                                        MyToast.Show()
                                    Catch ex3 As System.Exception

                                    End Try
                                End If
                            End If

                            ' The leftward block is also inserted unrotated; direction comes from
                            ' property 3.
                            InsertionPoint1 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                            Atributes2 = InsertionPoint1.GetAttributes()
                            objects2 = InsertionPoint1.GetDynamicBlockProperties()
                            InsertionPoint2 = InsertionPoint1.Insertionpoint
                            PRparam2 = Профиль.TextBox100.Text
                            objects2(2).value = PRparam2
                            ' Leftward bend rules: the cases match the rightward ones, but angles
                            ' are built from π. π + atan(slope/100) points down-left and π −
                            ' atan(slope/100) points up-left. Example: 8% down-left is 180 + 4.57
                            ' = 184.57, stored as 185°.
                            If kof = 0 Then
                                If Профиль.CheckBox10.Checked = True Then
                                    If TN(1) > point2(1) Then 'проверка вертикали
                                        ' With CheckBox10, a descending pick continues the
                                        ' previous segment if it is steeper than that segment, or
                                        ' if the previous segment ascended.
                                        If PRprocent < ProverkaIzgiba Or kof1 = 1 Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                    End If
                                    'текущая на одной точке уровня таблицы
                                    If TN(1) = point2(1) Then 'проверка вертикали
                                        If PRprocent < ProverkaIzgiba Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                        If kof1 = 1 Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                    End If
                                    If TN(1) < point2(1) Then 'проверка вертикали
                                        ' Ascending pick: continue a steeper previous segment that
                                        ' did not descend. After a descent, keep descending left
                                        ' at the previous slope minus dlina.
                                        If PRprocent > ProverkaIzgiba And kof1 <> 0 Then
                                            u = PRparam1
                                            ProverkaIzgiba = PRprocent
                                        End If
                                        If kof1 = 0 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    objects2(3).value = u ' значение угла
                                    ' The final clamp mirrors the rightward one, with the angles
                                    ' built from π.
                                    If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                        If (TN(1) > point2(1)) Or (TN(1) = point2(1)) Then 'проверка вертикали
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                        End If
                                        If TN(1) < point2(1) Then
                                            ProverkaIzgiba = PRprocent + dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                        End If
                                        'изменение угла и ориентации
                                        objects2(3).value = u ' значение угла

                                    End If
                                Else
                                    ' Without CheckBox10, changes in the same direction are kept
                                    ' within dlina, and a change of vertical direction first
                                    ' reduces the previous slope by dlina.
                                    If TN(1) > point2(1) Then 'проверка вертикали
                                        If kof1 = 0 Then 'текущая выше предыдущей
                                            If ProverkaIzgiba > PRprocent Then
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent + dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                                End If
                                            Else
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent - dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                                End If
                                            End If
                                        End If
                                        ' Ascent followed by a descending pick to the left:
                                        ' previous 3 and dlina 5 give a 2% descent at 180 + 1.15 =
                                        ' 181.15, stored as 181°.
                                        If kof1 = 1 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = Math.Abs(PRprocent - dlina)
                                                u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            Else
                                                u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            End If
                                        End If

                                        If kof1 = 2 Then
                                            If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                ProverkaIzgiba = PRprocent + dlina
                                                If ProverkaIzgiba < 0 Then
                                                    ProverkaIzgiba = 0
                                                End If
                                                u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If
                                    If TN(1) < point2(1) Then  'проверка вертикали
                                        If kof1 = 1 Then
                                            If ProverkaIzgiba > PRprocent Then
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent + dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                                End If
                                            Else
                                                If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                    ProverkaIzgiba = PRprocent - dlina
                                                    If ProverkaIzgiba < 0 Then
                                                        ProverkaIzgiba = 0
                                                    End If
                                                    u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                                End If
                                            End If
                                        End If
                                        ' Descent followed by an ascending pick to the left: the
                                        ' previous slope minus dlina decides. If negative, the
                                        ' remainder ascends via π − atan; otherwise the segment
                                        ' keeps descending via π + atan.
                                        If kof1 = 0 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = Math.Abs(PRprocent - dlina)
                                                u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            Else
                                                u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            End If
                                        End If
                                        If kof1 = 2 Then
                                            If Math.Abs(PRprocent - ProverkaIzgiba) > dlina Then
                                                ProverkaIzgiba = PRprocent + dlina
                                                If ProverkaIzgiba < 0 Then
                                                    ProverkaIzgiba = 0
                                                End If
                                                u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If
                                    'текущая на одной точке уровня таблицы
                                    If TN(1) = point2(1) Then 'проверка вертикали
                                        ' Level pick to the left: after a descent, keep descending
                                        ' at the previous slope minus dlina; after an ascent, keep
                                        ' ascending likewise. After a level segment the picked
                                        ' angle stays.
                                        If kof1 = 0 Then 'предыдущая выше
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format(((Math.PI + Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                        End If
                                        If kof1 = 1 Then
                                            ProverkaIzgiba = PRprocent - dlina
                                            If ProverkaIzgiba < 0 Then
                                                ProverkaIzgiba = 0
                                            End If
                                            u = CDbl(Format(((Math.PI - Math.Atan(ProverkaIzgiba / 100)) / (Math.PI) * 180), "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    'изменение угла 
                                    objects2(3).value = u ' значение угла
                                End If
                            Else
                                objects2(3).value = u ' значение угла
                            End If
                            kof3 = 0
                            'бестраншейный выход лодки
                            If ProverkaIzgiba = 0 Then
                                ' Flat after flat, to the left: the previous block is lengthened
                                ' and its end is placed left of the insertion point, with property
                                ' 21 at minus half the length. Example: length 12 puts the end 12
                                ' to the left and sets property 21 to −6.
                                If PRprocent = 0 Then
                                    InsertionPoint1.Delete()
                                    InsertionPoint1 = Block1
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = objects2(2).value + PRparam2
                                    Atributes2(2).Textstring = "L=" + Format(objects2(2).value, "0.0")
                                    Str_osn = InsertionPoint1.Insertionpoint
                                    point2(0) = Str_osn(0) - (objects2(2).value * Math.Cos(0))
                                    point2(1) = Str_osn(1) + (objects2(2).value * Math.Sin(0))
                                    objects2(0).value = objects2(2).value
                                    objects2(21).value = (-objects2(2).value) / 2
                                    kof3 = 1
                                Else
                                    ' First flat segment after a sloped one, to the left:
                                    ' zero-angle mode with property 21 at minus half the length.
                                    objects2(20).value = "2) Угол 0 градусов"
                                    objects2(21).value = (-objects2(2).value) / 2
                                    Atributes2(2).Textstring = "L=" + Профиль.TextBox100.Text
                                End If
                            End If

                            ' Same setup as for rightward blocks; here the horizontal extent is
                            ' positive even though the segment runs toward smaller X.
                            If kof3 = 0 Then
                                Try
                                    point2(0) = TN(0) + (objects2(2).value * Math.Cos(objects2(3).value))
                                    point2(1) = TN(1) + (objects2(2).value * Math.Sin(objects2(3).value))
                                Catch ex As Exception

                                End Try
                                objects2(15).Value = CDbl(Профиль.TextBox101.Text) / 1000 'Толщина стенки
                                If Профиль.ComboBox10.SelectedIndex = 0 Then
                                    objects2(5).Value = TN(1) + 6 'глубина закладки
                                End If
                                If Профиль.ComboBox10.SelectedIndex = 1 Then
                                    objects2(5).Value = TN(1) + 7 'глубина закладки
                                End If
                                If Профиль.ComboBox10.SelectedIndex = 2 Then
                                    objects2(5).Value = TN(1) + 9 'глубина закладки
                                End If

                                objects2(0).value = Math.Abs(TN(0) - point2(0))
                                Atributes2(0).Textstring = "i=" & ProverkaIzgiba
                                Atributes2(1).Textstring = "L=" + Профиль.TextBox100.Text

                                If TN(1) < point2(1) Then            'проверка вертикали
                                    objects2(18).Value = Math.Abs(TN(0) - point2(0)) / 2 'середина
                                    objects2(17).Value = CShort(1) 'показывать синий квадрат
                                End If

                                If kof = 0 Then
                                    ' SOPRB gets the new values first, then the previous ones, as
                                    ' on the rightward path.
                                    Call Профиль.SOPRB(objects2, objects, InsertionPoint2, ptLast)
                                End If
                            End If
                            ' Property 23 is set to 1 on every leftward segment, including a
                            ' lengthened flat block. The rightward path does not set it.
                            objects2(23).Value = CShort(1) 'точение изгиб
                            ' Same hand-off as the rightward path: this block becomes the previous
                            ' segment, and kof1 is reclassified.
                            Block1 = InsertionPoint1
                            ptLast = InsertionPoint2
                            objects = objects2
                            PRprocent = ProverkaIzgiba
                            PRparam1 = u

                            kof = 0 'чтобы не было изменения ориентации штанги и скважины
                            If TN(1) > point2(1) Then            'проверка вертикали
                                kof1 = 0 'текущая выше предыдущей
                            End If

                            If TN(1) < point2(1) Then 'проверка вертикали
                                kof1 = 1 'текущая ниже предыдущей
                            End If

                            If TN(1) = point2(1) Then 'проверка вертикали
                                kof1 = 2 'изгиб на одном уровне
                            End If
                            TN(0) = point2(0)
                            TN(1) = point2(1)
                            TN(2) = point2(2)
                            ' The row is recorded exactly as on the rightward path.
                            Try
                                Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1 'popravka
                                Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof

                                Профиль.KolSCVA = Профиль.KolSCVA + 1
                            Catch ex As Exception

                            End Try

                            ' Fill loop for leftward picks, mirroring the rightward one. Flat
                            ' repeats move the end further left.
                            If Профиль.CheckBox8.Checked = False Then
                                osn = osn - PRparam2
                                GoTo Label110

Label90:                        If ProverkaIzgiba = 0 Then
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = objects2(2).value + PRparam2
                                    Atributes2(2).Textstring = "L=" + Format(objects2(2).value, "0.0")
                                    Str_osn = InsertionPoint1.Insertionpoint
                                    point2(0) = Str_osn(0) - (objects2(2).value * Math.Cos(0))
                                    point2(1) = Str_osn(1) + (objects2(2).value * Math.Sin(0))
                                    objects2(0).value = objects2(2).value
                                    objects2(21).value = (-objects2(2).value) / 2

                                    Block1 = InsertionPoint1
                                    ptLast = InsertionPoint2
                                    objects = objects2
                                    kof = 0 'чтобы не было изменения ориентации штанги и скважины
                                    TN(0) = point2(0)
                                    TN(1) = point2(1)
                                    TN(2) = point2(2)
                                    osn = osn - PRparam2
                                Else

                                    ' Sloped leftward repeat: a new block with the same length and
                                    ' angle, also marked with property 23.
                                    InsertionPoint1 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)
                                    Atributes2 = InsertionPoint1.GetAttributes
                                    objects2 = InsertionPoint1.GetDynamicBlockProperties
                                    InsertionPoint2 = InsertionPoint1.Insertionpoint
                                    objects2(2).value = PRparam2
                                    objects2(3).value = u
                                    Try
                                        point2(0) = TN(0) + (objects2(2).value * Math.Cos(objects2(3).value))
                                        point2(1) = TN(1) + (objects2(2).value * Math.Sin(objects2(3).value))
                                    Catch ex As Exception

                                    End Try
                                    objects2(15).Value = CDbl(Профиль.TextBox101.Text) / 1000 'Толщина стенки
                                    If Профиль.ComboBox10.SelectedIndex = 0 Then
                                        objects2(5).Value = TN(1) + 6 'глубина закладки
                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 1 Then
                                        objects2(5).Value = TN(1) + 7 'глубина закладки
                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 2 Then
                                        objects2(5).Value = TN(1) + 9 'глубина закладки
                                    End If

                                    objects2(0).value = Math.Abs(TN(0) - point2(0))
                                    Atributes2(0).Textstring = "i=" & ProverkaIzgiba
                                    Atributes2(1).Textstring = "L=" + Профиль.TextBox100.Text
                                    If TN(1) < point2(1) Then            'проверка вертикали
                                        objects2(18).Value = Math.Abs(TN(0) - point2(0)) / 2 'середина
                                        objects2(17).Value = CShort(1) 'показывать синий квадрат
                                    End If
                                    objects2(23).Value = CShort(1) 'точение изгиб
                                    Block1 = InsertionPoint1
                                    ptLast = InsertionPoint2
                                    objects = objects2
                                    kof = 0 'чтобы не было изменения ориентации штанги и скважины
                                    TN(0) = point2(0)
                                    TN(1) = point2(1)
                                    TN(2) = point2(2)
                                    osn = osn - PRparam2
                                End If
                                ' Leftward repeats are recorded in MassivSCVA like the first
                                ' segment.
                                Try
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1 'popravka
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof

                                    Профиль.KolSCVA = Профиль.KolSCVA + 1
                                Catch ex As Exception

                                End Try
' Loop test for the leftward fill.
Label110:                       If osn >= PRparam2 Then
                                    GoTo Label90
                                End If
                            End If
                        Catch ex As Exception
                            ' Any failure while building a leftward segment ends the handler with
                            ' the template message.
                            MsgBox("Работайте в оригинальных шаблонах!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Show()
                            GoTo Label1
                        End Try
                End Select
            End If
            ' After a segment in either direction, or a dropped reverse pick, the handler asks for
            ' the next point from the current TN. The loop ends with an error, usually the
            ' cancelled GetPoint, or with a jump to Label1.
            GoTo Label10
        Catch ex As Exception
            ' The form reappears at the mouse position once the pick loop has ended.
            Me.Show()
            Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        End Try
Label1:
    End Sub
End Class
