' Draws a path in a running AutoCAD drawing as a chain of inserts of the dynamic block "Скважина
' ГНБ", one or more per picked point. Button2_Click first checks the allowed-bend value, the
' AutoCAD instance and the active document's Subject, then hides the form. It takes a starting
' block from Block1 or from a user pick and derives its far end in TN, the previous slope
' PRprocent, the previous angle PRparam1 and the direction flags kof1 and kof2. Each later pick
' places a segment whose slope change from the previous one is limited by the allowed bend, while
' consecutive level segments are merged into one lengthened block. Every placed or lengthened
' segment is appended to Профиль.MassivSCVA, and TN, Block1, PRprocent, PRparam1, kof and kof1
' pass from one segment to the next, so the order of their updates matters.
Imports System.IO.File
Imports System.Runtime.InteropServices
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class Кабель_ГНБ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two While True loops below have no normal exit except Exit While from the first. The
    ''' method therefore ends through an Exit Sub after a failed check or pick, or through the outer
    ''' Catch at the end, which is also where a cancelled point prompt lands.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Профиль.CheckBox8.Checked = True
        ' Untyped locals make every property and array access late-bound against AutoCAD COM
        ' objects. Names ending in 5 or 6 describe the segment being placed.
        ' BlockDynamicProperties1 and Insertpoint1 describe the previous segment, whose block is
        ' Block1.
        Dim Block5 = New Object
        Dim BlockDynamicProperties1
        Dim Insertpoint1
        Dim BlockDynamicProperties6
        Dim Insertpoint5
        ' DT_STROIT first receives the picked point and is then overwritten with the computed end
        ' of the placed segment. DT_NULL holds an insertion point while a level run is lengthened.
        ' Each array has three elements: X, Y and Z.
        Dim DT_STROIT(2), DT_NULL(2) As Double
        Dim BlockAttributes7
        Dim VarResult4
        ' Slope in percent, 100 times the tangent of the segment angle. The code below keeps it
        ' nonnegative and carries the up or down direction in the angle instead.
        Dim procent As Double = 0

        ' Largest change of slope percent allowed between neighbouring segments, compared with
        ' Math.Abs(PRprocent - procent) further down.
        Dim rasstoyaniMex As Double
        Try
            ' CDbl parses with the current culture. Text that does not convert ends the click
            ' here, before AutoCAD is touched.
            rasstoyaniMex = CDbl(Профиль.TextBox102.Text)
        Catch ex As Exception
            MsgBox("Неверно задан допустимый изгиб!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

            Exit Sub
        End Try

        ' The running-instance and idle checks apply only when progIDstr names AutoCAD. Any other
        ' value goes straight to the document check.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Dim _AcadApp2 As Object
            Try
                ' GetActiveObject attaches to an instance already registered as running and never
                ' starts one, so a failure here means AutoCAD is not open.
                _AcadApp2 = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                _AcadApp2.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

                Exit Sub
            End Try


            Try
                ' IsQuiescent is False while AutoCAD is inside a command or prompt, and the click
                ' is refused rather than sending new prompts to it. Any exception from the state
                ' query itself is swallowed and the run continues.
                If _AcadApp2.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

                    Exit Sub
                End If
            Catch ex As Exception

            End Try

        End If
        Try
            ' The active document must carry this exact Subject in its summary info. An exception
            ' while reading it, for example when Activdoc1 no longer refers to an open document,
            ' is reported as the profile having been closed.
            If Activdoc1.SummaryInfo.Subject <> "Профиль закрытого перехода" Then

                MsgBox("Сважину можно построить только в профиле закрытого перехода!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

                Exit Sub

            End If
        Catch ex As Exception
            MsgBox("Профиль закрытого перехода был закрыт!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

            Exit Sub
        End Try


        Try
            ' Raises the first process named acad so the pick prompts below get keyboard focus.
            ' Every exception in this block is ignored, including the one thrown when no such
            ' process exists, so the focus change may silently not happen.
            Dim p As New Process
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                p = Process.GetProcessesByName("acad")(0)
            End If
            SetForegroundWindow(p.MainWindowHandle)
        Catch ex As Exception

        End Try

        Dim TEKVERSION As Integer = 0
        If ComboBox10.SelectedIndex / 2 <> Math.Truncate(ComboBox10.SelectedIndex / 2) Then
            TEKVERSION = 0
        Else
            TEKVERSION = 1


        End If


        ' The form stays hidden while the user works in AutoCAD. Each later exit path calls
        ' MyBase.Show to bring it back.
        Me.Hide()
        Try

            ' First loop: settles the starting segment and its far end in TN, looping until that
            ' end is not below Y = 0.
            While True
                ' If Block1 already holds a block reference named "Скважина ГНБ", its far end
                ' becomes TN and kof1, kof2 and PRprocent keep whatever values they had before. If
                ' Block1 is Nothing, the late-bound ObjectName call throws, and the Catch asks the
                ' user to pick a block.
                Try
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then

                        If Block1.ObjectName = "AcDbBlockReference" Then
                            If Block1.EffectiveName = "Скважина ГНБ" Then

                                BlockAttributes7 = Block1.GetAttributes
                                BlockDynamicProperties1 = Block1.GetDynamicBlockProperties
                                Insertpoint1 = Block1.Insertionpoint
                                Try
                                    ' Far end = insertion point + length (dynamic property 2)
                                    ' along the angle (dynamic property 3). For example, insertion
                                    ' (100, 20) with length 10 and angle π gives TN = (90, 20). An
                                    ' exception here leaves TN as it was.
                                    TN(0) = Insertpoint1(0) + BlockDynamicProperties1(2).value * Math.Cos(BlockDynamicProperties1(3).value)
                                    TN(1) = Insertpoint1(1) + BlockDynamicProperties1(2).value * Math.Sin(BlockDynamicProperties1(3).value)

                                Catch ex As Exception
                                End Try

                            End If
                        End If
                    End If
                Catch ex As Exception

                    Try

                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            VarResult4 = Nothing

                            ' GetEntity stores the picked object in Block1 and the pick point in
                            ' VarResult4. A cancelled or failed prompt throws into the Catch
                            ' below, which ends the command.
                            Activdoc1.Utility.GetEntity(Block1, VarResult4, "Выберите скважину/штангу ГНБ!")

                            If Block1.ObjectName = "AcDbBlockReference" Then
                                If Block1.EffectiveName = "Скважина ГНБ" Then

                                    BlockAttributes7 = Block1.GetAttributes
                                    BlockDynamicProperties1 = Block1.GetDynamicBlockProperties
                                    Insertpoint1 = Block1.Insertionpoint

                                    ' Angle of the picked block in radians. Some bend rules fall
                                    ' back to it, and the first new segment starts from it.
                                    PRparam1 = BlockDynamicProperties1(3).value

                                    TN(0) = Insertpoint1(0) + BlockDynamicProperties1(2).value * Math.Cos(BlockDynamicProperties1(3).value)
                                    TN(1) = Insertpoint1(1) + BlockDynamicProperties1(2).value * Math.Sin(BlockDynamicProperties1(3).value)


                                    ' A block whose dynamic property 20 holds the value written
                                    ' for level segments further down counts as 0 percent.
                                    ' Otherwise PRprocent is taken from attribute 0 with its "i="
                                    ' prefix removed and is converted implicitly from text.
                                    If BlockDynamicProperties1(20).value = "2) Угол 0 градусов" Then
                                        PRprocent = 0

                                    Else
                                        PRprocent = BlockAttributes7(0).Textstring.ToString.Replace("i=", "")

                                    End If

                                    ' kof is reset to 0 so the bend rules below apply to the first
                                    ' new segment.
                                    kof = 0

                                    ' kof1 is the vertical direction from insertion point to far
                                    ' end: 0 when the segment descends, 1 when it rises, 2 when it
                                    ' is level. Every bend rule below branches on it.
                                    If Insertpoint1(1) > TN(1) Then
                                        kof1 = 0

                                    End If
                                    If Insertpoint1(1) < TN(1) Then
                                        kof1 = 1

                                    End If
                                    If Insertpoint1(1) = TN(1) Then
                                        kof1 = 2

                                    End If
                                    ' kof2 is the horizontal direction: 1 toward larger X, 2
                                    ' toward smaller X. A vertical block leaves the earlier value.
                                    ' Picks in the opposite direction are ignored later, and kof2
                                    ' is never changed by the point loop.
                                    If Insertpoint1(0) < TN(0) Then
                                        kof2 = 1

                                    End If
                                    If Insertpoint1(0) > TN(0) Then
                                        kof2 = 2

                                    End If

                                Else

                                    ' Clearing Block1 makes the next pass throw at once in the
                                    ' first Try, which re-prompts for a block.
                                    Block1 = Nothing
                                    Continue While

                                End If
                            Else
                                Block1 = Nothing
                                Continue While
                            End If
                        End If
                    Catch
                        Try
                            ' A failed or cancelled pick shows a short hint and restores the form,
                            ' ending the command. An error while showing the hint is ignored.
                            Dim obj1 As New ToastForm(rng.Next(2000, 2000), "Выберите скважину/штангу ГНБ!!!")
                            obj1.Height = rng.Next(100, 100)
                            obj1.Show()
                        Catch

                        End Try
                        MyBase.Show()
                        Exit Sub
                    End Try

                End Try

                Try
                    ' Hint shown once a valid start is known, just before the point prompt.
                    Dim obj1 As New ToastForm(rng.Next(2000, 2000), "Укажите точку штанги/скважины!")
                    obj1.Height = rng.Next(100, 100)
                    obj1.Show()
                Catch ex As Exception

                End Try

                ' A start point below Y = 0 is refused. Clearing Block1 forces a fresh pick on the
                ' next pass.
                If TN(1) < 0 Then
                    MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
                    Block1 = Nothing
                Else
                    Exit While
                End If

            End While

            ' Second loop: one pass per picked point. It ends only through an exception or an Exit
            ' Sub inside a direction branch.
            While True
' GetPoint draws a rubber band from TN. Cancelling the prompt throws, which reaches the outer
' Catch and restores the form. Z is forced to 0 so all segments stay in the XY plane.
SS:             DT_STROIT = Activdoc1.Utility.GetPoint(TN, "Укажите следующую точку")
                DT_STROIT(2) = 0


                ' Points below Y = 0 are refused and the same prompt is shown again.
                If DT_STROIT(1) < 0 Then
                    MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")

                    GoTo SS
                End If

                ' A pick straight above or below TN is rejected because both branches below need a
                ' horizontal direction, and a vertical slope has no finite percent.
                If TN(0) = DT_STROIT(0) Then MsgBox("Такого изгиба быть не может!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка") : GoTo SS

                ' Branch for picks toward larger X. The branch for smaller X further down mirrors
                ' it, with angles measured from π instead of from 0 or 2π.
                If TN(0) < DT_STROIT(0) Then

                    ' Once the chain runs toward smaller X, a pick toward larger X is silently
                    ' ignored by prompting again.
                    If kof2 = 2 Then GoTo SS

                    Dim uglor1 As Double

                    Dim uglor3 As Double

                    Dim uglor4 As Double

                    Try
                        ' uglor1 is the pick direction in radians from the X axis, from 0 to 2π.
                        ' uglor3 is the picked distance, used later to count fill segments.
                        uglor1 = Activdoc1.Utility.AngleFromXAxis(TN, DT_STROIT)

                        uglor3 = Math.Sqrt((TN(0) - DT_STROIT(0)) * (TN(0) - DT_STROIT(0)) + (TN(1) - DT_STROIT(1)) * (TN(1) - DT_STROIT(1)))
                        ' The slope is rounded twice: first the angle to whole degrees, then the
                        ' percent. Example: 10 right and 1 down gives about 354.29°, rounded to
                        ' 354°; tan is -0.1051, so procent becomes round(10.51) = 11, not 10.
                        procent = Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format((uglor1 / Math.PI * 180), "0.")) * Math.PI / 180)))

                        '''' УСТАНОВКА ИЗГИБКИ/ Добавление
                        Block5 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                        BlockAttributes7 = Block5.GetAttributes
                        BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                        Insertpoint5 = Block5.Insertionpoint

                        ' Every segment gets length uglor4 from TextBox100. The pick only sets the
                        ' direction and, in fill mode, how many segments follow. A conversion
                        ' failure lands in this branch's Catch.
                        uglor4 = CDbl(Профиль.TextBox100.Text)
                        BlockDynamicProperties6(2).value = uglor4

                        ' With kof zero, the picked slope is reconciled with the previous
                        ' segment's. Otherwise the Else at the end of this block applies the
                        ' picked angle unchanged.
                        If kof = 0 Then
                            ' With CheckBox10 checked, the pick is mostly replaced by the previous
                            ' angle and slope. This happens for a descending pick steeper than
                            ' before or after a rising segment, a level pick in similar cases, and
                            ' a rising pick shallower than before unless the previous segment
                            ' descended.
                            If Профиль.CheckBox10.Checked = True Then
                                If TN(1) > DT_STROIT(1) Then
                                    If PRprocent < procent Or kof1 = 1 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                End If

                                If TN(1) = DT_STROIT(1) Then
                                    If PRprocent < procent Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                    If kof1 = 1 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                End If

                                If TN(1) < DT_STROIT(1) Then
                                    If PRprocent > procent And kof1 <> 0 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If

                                    ' After a descending segment, a rising pick is not followed:
                                    ' the slope eases by the bend, clamped at 0, and still
                                    ' descends. Example: PRprocent 8 and bend 3 give 5; 360° -
                                    ' 2.86° rounds to 357°.
                                    If kof1 = 0 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        ' 2π - atan turns a percent into a downward angle toward
                                        ' larger X. Format "0." rounds it to whole degrees before
                                        ' converting back to radians, matching the rounding used
                                        ' for procent.
                                        uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                                BlockDynamicProperties6(3).value = uglor1

                                ' Whatever was chosen, a change larger than the bend is cut to
                                ' exactly the bend: downward by PRprocent - bend for descending or
                                ' level picks, upward by PRprocent + bend for rising ones.
                                ' Example: PRprocent 20, picked 5 descending, bend 3 gives 17 and
                                ' an angle of 360° - 9.65°, rounded to 350°.
                                If Math.Abs(PRprocent - procent) > rasstoyaniMex Then
                                    If TN(1) > DT_STROIT(1) Or TN(1) = DT_STROIT(1) Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If
                                    If TN(1) < DT_STROIT(1) Then


                                        procent = PRprocent + rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                    BlockDynamicProperties6(3).value = uglor1
                                End If
                            Else

                                ' With CheckBox10 unchecked, each case below recomputes procent
                                ' and uglor1 when it applies. The picked angle survives only where
                                ' a branch first tests the difference against the bend and finds
                                ' it within the limit.
                                If TN(1) > DT_STROIT(1) Then
                                    ' Descending after descending: the slope moves toward the pick
                                    ' by at most the bend and stays downward. Example: PRprocent
                                    ' 5, pick 12, bend 3 gives 8.
                                    If kof1 = 0 Then
                                        If procent > PRprocent Then

                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then

                                                procent = PRprocent + rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If


                                                uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        Else
                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                                procent = PRprocent - rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If

                                        End If
                                    End If

                                    ' Descending pick after a rising segment: the slope first
                                    ' eases by the bend whatever was picked. If that goes below
                                    ' zero, the remainder becomes a downward slope: PRprocent 2
                                    ' and bend 5 give 3 at 360° - 1.72°, rounded to 358°. With
                                    ' PRprocent 9 the segment still rises, at 4 percent.
                                    If kof1 = 1 Then


                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then
                                            procent = Math.Abs(PRprocent - rasstoyaniMex)


                                            uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        Else

                                            uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    ' Descending pick after a level segment: a slope beyond the
                                    ' bend is capped at PRprocent + bend, pointing downward.
                                    If kof1 = 2 Then
                                        If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                            procent = PRprocent + rasstoyaniMex
                                            If procent < 0 Then

                                                procent = 0
                                            End If
                                            uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If

                                End If

                                ' Rising picks mirror the descending rules, using upward angles
                                ' atan(procent / 100).
                                If TN(1) < DT_STROIT(1) Then
                                    If kof1 = 1 Then
                                        If procent > PRprocent Then
                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                                procent = PRprocent + rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        Else

                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then

                                                procent = PRprocent - rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If

                                    ' Rising pick after a descending segment: the slope eases by
                                    ' the bend. Crossing zero turns it into a rise by the
                                    ' remainder; otherwise it keeps descending at the reduced
                                    ' slope.
                                    If kof1 = 0 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then
                                            procent = Math.Abs(PRprocent - rasstoyaniMex)


                                            uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        Else
                                            uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    ' Rising pick after a level segment: a slope beyond the bend
                                    ' is capped at PRprocent + bend, pointing upward.
                                    If kof1 = 2 Then
                                        If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                            procent = PRprocent + rasstoyaniMex
                                            If procent < 0 Then

                                                procent = 0
                                            End If
                                            uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If

                                End If
                                ' Level pick after a sloped segment: the slope eases by the bend,
                                ' clamped at 0, keeping the previous vertical direction. After a
                                ' level segment (kof1 2) nothing changes here, so the picked angle
                                ' 0 and procent 0 stay.
                                If TN(1) = DT_STROIT(1) Then
                                    If kof1 = 0 Then
                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                    If kof1 = 1 Then
                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                End If

                                BlockDynamicProperties6(3).value = uglor1
                            End If
                        Else
                            ' With kof nonzero, the picked angle is applied unchanged.
                            BlockDynamicProperties6(3).value = uglor1
                        End If
                        ' Set to 1 when this pick lengthens the previous block instead of keeping
                        ' the new one, which skips the geometry setup below.
                        Dim IDknopka As Integer = 0


                        ' Level after level: the fresh insert is deleted and Block1 is lengthened
                        ' by uglor4, so a level run stays one block. Example: a level block at
                        ' (100, 5) with length 10 and uglor4 10 becomes length 20, ending at (120,
                        ' 5).
                        If procent = 0 Then
                            If PRprocent = 0 Then

                                Block5.Delete()

                                Block5 = Block1

                                BlockAttributes7 = Block5.GetAttributes
                                BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                Insertpoint5 = Block5.Insertionpoint

                                BlockDynamicProperties6(2).value += uglor4

                                ' Attribute 2 shows the grown total length with one decimal.
                                BlockAttributes7(2).Textstring = "L=" & Format(BlockDynamicProperties6(2).value, "0.0")


                                DT_NULL = Block5.Insertionpoint

                                DT_STROIT(0) = DT_NULL(0) + BlockDynamicProperties6(2).value * Math.Cos(0)
                                DT_STROIT(1) = DT_NULL(1) + BlockDynamicProperties6(2).value * Math.Sin(0)

                                ' For a level block the horizontal extent in property 0 equals the
                                ' full length. Property 21 gets half of it, as in the non-merged
                                ' level case.
                                BlockDynamicProperties6(0).value = BlockDynamicProperties6(2).value

                                BlockDynamicProperties6(21).value = BlockDynamicProperties6(2).value / 2

                                IDknopka = 1
                            Else

                                BlockDynamicProperties6(20).value = "2) Угол 0 градусов"

                                BlockDynamicProperties6(21).value = BlockDynamicProperties6(2).value / 2

                                BlockAttributes7(2).Textstring = "L=" & Профиль.TextBox100.Text

                            End If
                        End If

                        ' Normal case: a separate segment at the final angle.
                        If IDknopka = 0 Then
                            Try

                                ' The end is computed from TN along the final angle and replaces
                                ' the picked point. The next segment therefore starts at the real
                                ' end of this block, not at the click. An error here leaves the
                                ' picked point in place.
                                DT_STROIT(0) = TN(0) + BlockDynamicProperties6(2).value * Math.Cos(BlockDynamicProperties6(3).value)
                                DT_STROIT(1) = TN(1) + BlockDynamicProperties6(2).value * Math.Sin(BlockDynamicProperties6(3).value)

                            Catch ex As Exception

                            End Try
                            ' TextBox101 is divided by 1000 before going into property 15.
                            BlockDynamicProperties6(15).value = CDbl(Профиль.TextBox101.Text) / 1000

                            ' Property 5 becomes TN's Y plus an offset chosen by
                            ' Профиль.ComboBox10 index 0, 1 or 2. Any other index leaves the
                            ' block's value untouched.
                            If Профиль.ComboBox10.SelectedIndex = 0 Then
                                BlockDynamicProperties6(5).value = TN(1) + 6

                            End If

                            If Профиль.ComboBox10.SelectedIndex = 1 Then
                                BlockDynamicProperties6(5).value = TN(1) + 7

                            End If
                            If Профиль.ComboBox10.SelectedIndex = 2 Then
                                BlockDynamicProperties6(5).value = TN(1) + 9

                            End If

                            ' Property 0 receives the horizontal extent |ΔX| of the segment.
                            BlockDynamicProperties6(0).value = Math.Abs(TN(0) - DT_STROIT(0))

                            ' Attribute 0 shows the slope as "i=" plus the number. Attribute 1
                            ' shows TextBox100's text as typed, not the parsed length.
                            BlockAttributes7(0).Textstring = "i=" & procent
                            BlockAttributes7(1).Textstring = "L=" & Профиль.TextBox100.Text


                            If TN(1) > DT_STROIT(1) Then

                            End If

                            If TN(1) = DT_STROIT(1) Then

                            End If

                            ' Only rising segments set property 18 to half of |ΔX| and property 17
                            ' to 1 as a Short.
                            If TN(1) < DT_STROIT(1) Then

                                BlockDynamicProperties6(18).value = Math.Abs(TN(0) - DT_STROIT(0)) / 2
                                BlockDynamicProperties6(17).value = CShort(1)
                            End If
                            ' Профиль.SOPRB gets the new and previous property sets and insertion
                            ' points. It is called only for the first segment of a pick; the fill
                            ' loop below never calls it.
                            If kof = 0 Then

                                Профиль.SOPRB(BlockDynamicProperties6, BlockDynamicProperties1, Insertpoint5, Insertpoint1)
                            End If


                        End If
                        ' The placed block becomes the previous segment for the next pick,
                        ' together with its slope and angle.
                        Block1 = Block5

                        Insertpoint1 = Insertpoint5
                        BlockDynamicProperties1 = BlockDynamicProperties6


                        PRprocent = procent
                        PRparam1 = uglor1

                        kof = 0


                        ' kof1 must be derived before TN moves to DT_STROIT; after the move both Y
                        ' values match and kof1 would always be 2.
                        If TN(1) > DT_STROIT(1) Then
                            kof1 = 0

                        End If
                        If TN(1) < DT_STROIT(1) Then
                            kof1 = 1

                        End If
                        If TN(1) = DT_STROIT(1) Then
                            kof1 = 2

                        End If
                        ' TN is copied element by element, so it stays its own array while
                        ' DT_STROIT is replaced by the next GetPoint.
                        TN(0) = DT_STROIT(0)
                        TN(1) = DT_STROIT(1)
                        TN(2) = DT_STROIT(2)
                        ' Appends a row with the block, kof1, PRprocent, PRparam1, a clone of TN
                        ' and kof. The clone keeps the stored point from following later changes
                        ' to TN. KolSCVA advances only when every assignment succeeds, and
                        ' exceptions here are ignored.
                        Try
                            Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                            Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                            Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                            Профиль.KolSCVA += 1
                        Catch ex As Exception

                        End Try

                        ' Fill mode: the picked distance minus the placed segment is covered with
                        ' more segments of length uglor4 at the same slope, and a remainder
                        ' shorter than uglor4 is dropped. Example: distance 35 and uglor4 10 leave
                        ' 25, draw at 25 and 15, then stop at 5, giving three segments in all.
                        If Профиль.CheckBox8.Checked = False Then

                            uglor3 -= uglor4

                            While uglor3 >= uglor4


                                ' A level pick keeps lengthening Block5 instead of inserting.
                                ' Otherwise a new block is inserted at TN with the same uglor1.
                                If procent = 0 Then

                                    BlockAttributes7 = Block5.GetAttributes
                                    BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                    Insertpoint5 = Block5.Insertionpoint


                                    BlockDynamicProperties6(2).value += uglor4
                                    BlockAttributes7(2).Textstring = "L=" & Format(BlockDynamicProperties6(2).value, "0.0")

                                    DT_NULL = Block5.Insertionpoint

                                    DT_STROIT(0) = DT_NULL(0) + BlockDynamicProperties6(2).value * Math.Cos(0)
                                    DT_STROIT(1) = DT_NULL(1) + BlockDynamicProperties6(2).value * Math.Sin(0)

                                    BlockDynamicProperties6(0).value = BlockDynamicProperties6(2).value

                                    BlockDynamicProperties6(21).value = BlockDynamicProperties6(2).value / 2

                                    ' PRprocent, PRparam1 and kof1 stay unchanged in the fill
                                    ' because every filled segment repeats the slope of the first.
                                    Block1 = Block5

                                    Insertpoint1 = Insertpoint5
                                    BlockDynamicProperties1 = BlockDynamicProperties6


                                    kof = 0


                                    TN(0) = DT_STROIT(0)
                                    TN(1) = DT_STROIT(1)
                                    TN(2) = DT_STROIT(2)

                                    uglor3 -= uglor4
                                Else


                                    ' Same setup as the first segment of the pick, but without
                                    ' bend rules, merging or the SOPRB call.
                                    Block5 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                                    BlockAttributes7 = Block5.GetAttributes
                                    BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                    Insertpoint5 = Block5.Insertionpoint


                                    BlockDynamicProperties6(2).value = uglor4

                                    BlockDynamicProperties6(3).value = uglor1
                                    Try
                                        DT_STROIT(0) = TN(0) + BlockDynamicProperties6(2).value * Math.Cos(BlockDynamicProperties6(3).value)
                                        DT_STROIT(1) = TN(1) + BlockDynamicProperties6(2).value * Math.Sin(BlockDynamicProperties6(3).value)
                                    Catch ex As Exception

                                    End Try

                                    BlockDynamicProperties6(15).value = CDbl(Профиль.TextBox101.Text) / 1000

                                    If Профиль.ComboBox10.SelectedIndex = 0 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 6

                                    End If

                                    If Профиль.ComboBox10.SelectedIndex = 1 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 7

                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 2 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 9

                                    End If

                                    BlockDynamicProperties6(0).value = Math.Abs(TN(0) - DT_STROIT(0))

                                    BlockAttributes7(0).Textstring = "i=" & procent
                                    BlockAttributes7(1).Textstring = "L=" & Профиль.TextBox100.Text

                                    If TN(1) < DT_STROIT(1) Then

                                        BlockDynamicProperties6(18).value = Math.Abs(TN(0) - DT_STROIT(0)) / 2
                                        BlockDynamicProperties6(17).value = CShort(1)
                                    End If
                                    Block1 = Block5

                                    Insertpoint1 = Insertpoint5
                                    BlockDynamicProperties1 = BlockDynamicProperties6

                                    kof = 0

                                    TN(0) = DT_STROIT(0)
                                    TN(1) = DT_STROIT(1)
                                    TN(2) = DT_STROIT(2)

                                    uglor3 -= uglor4
                                End If

                                ' Each fill step is recorded. A lengthened level block is recorded
                                ' again at every step, with TN at its new end.
                                Try
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                                    Профиль.KolSCVA += 1
                                Catch ex As Exception

                                End Try

                            End While

                        End If


                    Catch ex As Exception
                        ' Any exception in this branch, such as a failure reading a dynamic
                        ' property by index or parsing a text box, ends the command with this
                        ' message and restores the form.
                        MsgBox("Работайте в оригинальных шаблонах!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
                        MyBase.Show()

                        Exit Sub
                    End Try

                End If

                ' Branch for picks toward smaller X. Descending angles are π + atan, rising angles
                ' π - atan, level runs grow toward smaller X, and property 23 is set to 1 on every
                ' block this branch places or lengthens.
                If TN(0) > DT_STROIT(0) Then

                    ' Once the chain runs toward larger X, a pick toward smaller X is ignored by
                    ' prompting again.
                    If kof2 = 1 Then GoTo SS


                    Dim uglor1 As Double


                    Dim uglor3 As Double

                    Dim uglor4 As Double

                    Try
                        uglor1 = Activdoc1.Utility.AngleFromXAxis(TN, DT_STROIT)
                        uglor3 = Math.Sqrt((TN(0) - DT_STROIT(0)) * (TN(0) - DT_STROIT(0)) + (TN(1) - DT_STROIT(1)) * (TN(1) - DT_STROIT(1)))
                        procent = Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format((uglor1 / Math.PI * 180), "0.")) * Math.PI / 180)))


                        ' Only a warning: with kof 1, a slope above 40 percent still gets placed
                        ' after the hint.
                        If kof = 1 Then
                            If procent > 40 Then
                                Try
                                    Dim obj1 As New ToastForm(rng.Next(2000, 2000), "Угол более 40% - нежелательно!")
                                    obj1.Height = rng.Next(100, 100)
                                    obj1.Show()
                                Catch ex As Exception

                                End Try
                            End If
                        End If


                        '''' УСТАНОВКА ИЗГИБКИ/добавление

                        Block5 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                        BlockAttributes7 = Block5.GetAttributes
                        BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                        Insertpoint5 = Block5.Insertionpoint

                        uglor4 = CDbl(Профиль.TextBox100.Text)

                        BlockDynamicProperties6(2).value = uglor4

                        ' Same bend rules as the branch for larger X, with every angle mirrored
                        ' about the Y axis.
                        If kof = 0 Then
                            If Профиль.CheckBox10.Checked = True Then
                                If TN(1) > DT_STROIT(1) Then
                                    If PRprocent < procent Or kof1 = 1 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                End If

                                If TN(1) = DT_STROIT(1) Then
                                    If PRprocent < procent Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                    If kof1 = 1 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If
                                End If

                                If TN(1) < DT_STROIT(1) Then
                                    If PRprocent > procent And kof1 <> 0 Then
                                        uglor1 = PRparam1
                                        procent = PRprocent
                                    End If

                                    If kof1 = 0 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        ' Example: PRprocent 8 and bend 3 give 5, and π +
                                        ' atan(0.05) is 182.86°, rounded to 183°.
                                        uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                                BlockDynamicProperties6(3).value = uglor1
                                ' As for larger X, a change beyond the bend is cut to exactly the
                                ' bend in the picked vertical direction.
                                If Math.Abs(PRprocent - procent) > rasstoyaniMex Then
                                    If TN(1) > DT_STROIT(1) Or TN(1) = DT_STROIT(1) Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                    If TN(1) < DT_STROIT(1) Then


                                        procent = PRprocent + rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        ' Rising toward smaller X uses π - atan, which lies
                                        ' between 90° and 180°.
                                        uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                    BlockDynamicProperties6(3).value = uglor1
                                End If


                            Else
                                If TN(1) > DT_STROIT(1) Then
                                    If kof1 = 0 Then
                                        If procent > PRprocent Then

                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then

                                                procent = PRprocent + rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If


                                                uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        Else
                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                                procent = PRprocent - rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If

                                        End If
                                    End If


                                    ' Example: PRprocent 2 and bend 5 give 3 below the horizontal,
                                    ' at π + 1.72°, rounded to 182°.
                                    If kof1 = 1 Then


                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then
                                            procent = Math.Abs(PRprocent - rasstoyaniMex)


                                            uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        Else

                                            uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    If kof1 = 2 Then
                                        If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                            procent = PRprocent + rasstoyaniMex
                                            If procent < 0 Then

                                                procent = 0
                                            End If
                                            uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If

                                End If


                                If TN(1) < DT_STROIT(1) Then
                                    If kof1 = 1 Then

                                        If procent > PRprocent Then
                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                                procent = PRprocent + rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        Else

                                            If Math.Abs(PRprocent - procent) > rasstoyaniMex Then

                                                procent = PRprocent - rasstoyaniMex
                                                If procent < 0 Then

                                                    procent = 0
                                                End If

                                                uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                            End If
                                        End If
                                    End If

                                    ' Rising pick after descending: crossing zero turns upward
                                    ' with the remainder via π - atan; otherwise the segment keeps
                                    ' descending via π + atan.
                                    If kof1 = 0 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then
                                            procent = Math.Abs(PRprocent - rasstoyaniMex)


                                            uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        Else
                                            uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                    If kof1 = 2 Then
                                        If Math.Abs(PRprocent - procent) > rasstoyaniMex Then


                                            procent = PRprocent + rasstoyaniMex
                                            If procent < 0 Then

                                                procent = 0
                                            End If
                                            uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If

                                End If

                                ' Level pick after a sloped segment eases toward level, keeping
                                ' the previous vertical direction. After a level segment the
                                ' picked angle π stays.
                                If TN(1) = DT_STROIT(1) Then
                                    If kof1 = 0 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((Math.PI + Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                    If kof1 = 1 Then

                                        procent = PRprocent - rasstoyaniMex
                                        If procent < 0 Then

                                            procent = 0
                                        End If
                                        uglor1 = CDbl(Format((Math.PI - Math.Atan(procent / 100)) / Math.PI * 180, "0.")) * Math.PI / 180
                                    End If

                                End If
                                BlockDynamicProperties6(3).value = uglor1
                            End If

                        Else

                            ' With kof nonzero, the picked angle is applied unchanged.
                            BlockDynamicProperties6(3).value = uglor1
                        End If

                        Dim IDknopka As Integer = 0


                        ' Leftward merge: the end lies at insertion X minus the length, and
                        ' property 21 gets minus half the length. Example: a level block at (100,
                        ' 5) with length 10 and uglor4 10 becomes length 20, ending at (80, 5).
                        If procent = 0 Then
                            If PRprocent = 0 Then

                                Block5.Delete()

                                Block5 = Block1

                                BlockAttributes7 = Block5.GetAttributes
                                BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                Insertpoint5 = Block5.Insertionpoint

                                BlockDynamicProperties6(2).value += uglor4

                                BlockAttributes7(2).Textstring = "L=" & Format(BlockDynamicProperties6(2).value, "0.0")

                                DT_NULL = Block5.Insertionpoint

                                DT_STROIT(0) = DT_NULL(0) - BlockDynamicProperties6(2).value * Math.Cos(0)
                                DT_STROIT(1) = DT_NULL(1) + BlockDynamicProperties6(2).value * Math.Sin(0)

                                BlockDynamicProperties6(0).value = BlockDynamicProperties6(2).value

                                BlockDynamicProperties6(21).value = -BlockDynamicProperties6(2).value / 2

                                IDknopka = 1
                            Else

                                BlockDynamicProperties6(20).value = "2) Угол 0 градусов"

                                BlockDynamicProperties6(21).value = -BlockDynamicProperties6(2).value / 2

                                BlockAttributes7(2).Textstring = "L=" & Профиль.TextBox100.Text

                            End If
                        End If

                        If IDknopka = 0 Then
                            Try

                                ' The end is computed from TN along the final angle and replaces
                                ' the click, as in the branch for larger X.
                                DT_STROIT(0) = TN(0) + BlockDynamicProperties6(2).value * Math.Cos(BlockDynamicProperties6(3).value)
                                DT_STROIT(1) = TN(1) + BlockDynamicProperties6(2).value * Math.Sin(BlockDynamicProperties6(3).value)

                            Catch ex As Exception

                            End Try
                            BlockDynamicProperties6(15).value = CDbl(Профиль.TextBox101.Text) / 1000

                            If Профиль.ComboBox10.SelectedIndex = 0 Then
                                BlockDynamicProperties6(5).value = TN(1) + 6

                            End If

                            If Профиль.ComboBox10.SelectedIndex = 1 Then
                                BlockDynamicProperties6(5).value = TN(1) + 7

                            End If
                            If Профиль.ComboBox10.SelectedIndex = 2 Then
                                BlockDynamicProperties6(5).value = TN(1) + 9

                            End If

                            BlockDynamicProperties6(0).value = Math.Abs(TN(0) - DT_STROIT(0))

                            BlockAttributes7(0).Textstring = "i=" & procent
                            BlockAttributes7(1).Textstring = "L=" & Профиль.TextBox100.Text

                            If TN(1) < DT_STROIT(1) Then

                                BlockDynamicProperties6(18).value = Math.Abs(TN(0) - DT_STROIT(0)) / 2
                                BlockDynamicProperties6(17).value = CShort(1)
                            End If
                            ' As on the other side, SOPRB runs only for the first segment of a
                            ' pick.
                            If kof = 0 Then

                                Профиль.SOPRB(BlockDynamicProperties6, BlockDynamicProperties1, Insertpoint5, Insertpoint1)
                            End If


                        End If

                        ' Set after the merge decision, so it also reaches a lengthened Block1,
                        ' not only a fresh insert.
                        BlockDynamicProperties6(23).value = CShort(1)

                        Block1 = Block5

                        Insertpoint1 = Insertpoint5
                        BlockDynamicProperties1 = BlockDynamicProperties6


                        PRprocent = procent
                        PRparam1 = uglor1

                        kof = 0


                        ' kof1 is derived before TN moves, for the same reason as in the branch
                        ' for larger X.
                        If TN(1) > DT_STROIT(1) Then
                            kof1 = 0

                        End If
                        If TN(1) < DT_STROIT(1) Then
                            kof1 = 1

                        End If
                        If TN(1) = DT_STROIT(1) Then
                            kof1 = 2

                        End If
                        TN(0) = DT_STROIT(0)
                        TN(1) = DT_STROIT(1)
                        TN(2) = DT_STROIT(2)
                        ' Same record layout as in the branch for larger X.
                        Try
                            Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                            Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                            Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                            Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                            Профиль.KolSCVA += 1
                        Catch ex As Exception

                        End Try
                        ' Fill mode for smaller X: extra segments of length uglor4 until less than
                        ' uglor4 of the picked distance remains.
                        If Профиль.CheckBox8.Checked = False Then

                            uglor3 -= uglor4

                            While uglor3 >= uglor4



                                If procent = 0 Then


                                    BlockAttributes7 = Block5.GetAttributes
                                    BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                    Insertpoint5 = Block5.Insertionpoint


                                    BlockDynamicProperties6(2).value += uglor4
                                    BlockAttributes7(2).Textstring = "L=" & Format(BlockDynamicProperties6(2).value, "0.0")

                                    DT_NULL = Block5.Insertionpoint


                                    ' A level run lengthened again toward smaller X: the end lies
                                    ' at insertion X minus the total length.
                                    DT_STROIT(0) = DT_NULL(0) - BlockDynamicProperties6(2).value * Math.Cos(0)
                                    DT_STROIT(1) = DT_NULL(1) + BlockDynamicProperties6(2).value * Math.Sin(0)

                                    BlockDynamicProperties6(0).value = BlockDynamicProperties6(2).value

                                    BlockDynamicProperties6(21).value = -BlockDynamicProperties6(2).value / 2

                                    Block1 = Block5

                                    Insertpoint1 = Insertpoint5
                                    BlockDynamicProperties1 = BlockDynamicProperties6


                                    kof = 0


                                    TN(0) = DT_STROIT(0)
                                    TN(1) = DT_STROIT(1)
                                    TN(2) = DT_STROIT(2)

                                    uglor3 -= uglor4
                                Else


                                    Block5 = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                                    BlockAttributes7 = Block5.GetAttributes
                                    BlockDynamicProperties6 = Block5.GetDynamicBlockProperties
                                    Insertpoint5 = Block5.Insertionpoint


                                    BlockDynamicProperties6(2).value = uglor4
                                    BlockDynamicProperties6(3).value = uglor1

                                    Try

                                        DT_STROIT(0) = TN(0) + BlockDynamicProperties6(2).value * Math.Cos(BlockDynamicProperties6(3).value)
                                        DT_STROIT(1) = TN(1) + BlockDynamicProperties6(2).value * Math.Sin(BlockDynamicProperties6(3).value)

                                    Catch ex As Exception

                                    End Try
                                    BlockDynamicProperties6(15).value = CDbl(Профиль.TextBox101.Text) / 1000

                                    If Профиль.ComboBox10.SelectedIndex = 0 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 6

                                    End If

                                    If Профиль.ComboBox10.SelectedIndex = 1 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 7

                                    End If
                                    If Профиль.ComboBox10.SelectedIndex = 2 Then
                                        BlockDynamicProperties6(5).value = TN(1) + 9

                                    End If

                                    BlockDynamicProperties6(0).value = Math.Abs(TN(0) - DT_STROIT(0))

                                    BlockAttributes7(0).Textstring = "i=" & procent
                                    BlockAttributes7(1).Textstring = "L=" & Профиль.TextBox100.Text

                                    If TN(1) < DT_STROIT(1) Then

                                        BlockDynamicProperties6(18).value = Math.Abs(TN(0) - DT_STROIT(0)) / 2
                                        BlockDynamicProperties6(17).value = CShort(1)
                                    End If

                                    ' Fill blocks toward smaller X carry property 23 as well.
                                    BlockDynamicProperties6(23).value = CShort(1)
                                    Block1 = Block5

                                    Insertpoint1 = Insertpoint5
                                    BlockDynamicProperties1 = BlockDynamicProperties6

                                    kof = 0

                                    TN(0) = DT_STROIT(0)
                                    TN(1) = DT_STROIT(1)
                                    TN(2) = DT_STROIT(2)

                                    uglor3 -= uglor4
                                End If

                                ' Each fill step appends a row, including repeated rows for a
                                ' level block that only grew.
                                Try
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                                    Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                                    Профиль.KolSCVA += 1
                                Catch ex As Exception

                                End Try

                            End While

                        End If

                    Catch ex As Exception
                        ' Any exception in this branch ends the command with this message and
                        ' restores the form.
                        MsgBox("Работайте в оригинальных шаблонах!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
                        MyBase.Show()

                        Exit Sub
                    End Try
                End If

            End While


        Catch ex As Exception

            ' Reached when the point prompt is cancelled or any step outside the inner handlers
            ' throws. The form reappears with its corner at the mouse position.
            MyBase.Show()
            Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        End Try

    End Sub



End Class
