' Handles Button4 by adding one more "Скважина ГНБ" dynamic block to the active drawing, chained
' to the end of the previous segment or of one the user picks. When the host is AutoCAD, it first
' checks that AutoCAD is running and idle, and it checks that the document's subject is "Профиль
' закрытого перехода". The chain lives in class-level state (Block1, TN, PRprocent, PRparam1, kof,
' kof1, kof2), which each click reads first and rewrites at the end, so repeated clicks keep
' extending the same run. The new segment's angle starts from a one-unit trial step chosen by
' ComboBox10 and kof2, and is then moved from the previous segment's grade in steps of TDI
' percent. Values on the Профиль form shape the block, Профиль.SOPRB receives both the new and the
' previous properties, and every placed segment is appended to Профиль.MassivSCVA.
Partial Public Class Кабель_ГНБ
    Inherits System.Windows.Forms.Form


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Holds the newly inserted block; in the straight-extension case it is pointed back at the
        ' previous block after the new one is deleted.
        Dim BLOCKfsdprofile As New Object()
        ' BPs and IP describe the previous segment (Block1) and are later passed to Профиль.SOPRB
        ' together with the new block's BPs1 and IP1.
        Dim ATTs, BPs, IP As Object
        BPs = Nothing
        IP = Nothing
        Dim BPs1, IP1 As Object

        ' Three-element coordinate arrays (indices 0 to 2). InsPt first holds the one-unit trial
        ' point and later the new segment's end point.
        Dim InsPt(2), InsPtTR(2) As Double
        ' Grade of the new segment in percent: first derived from the trial direction, then
        ' adjusted by the rules below.
        Dim procent As Double = 0


        ' TDI is the allowed grade change per segment, in percent. It is parsed from the
        ' ComboBox10 text by stripping the label words and the percent sign, so a text such as
        ' "Угол =5% (ВВЕРХ)" leaves "5" and gives 5. The remaining text must convert implicitly to
        ' Double.
        Dim TDI As Double = Me.ComboBox10.Text.Replace("Угол =", "").Replace("% (ВВЕРХ)", "").Replace("% (ВНИЗ)", "").Replace("%", "")

        Dim RAZM As Integer = 0
        ' An odd SelectedIndex gives RAZM 0 (trial point one unit above) and an even one gives
        ' RAZM 1 (one unit below). Index 3 compares 1.5 with 1 and gives 0; index 2 compares 1
        ' with 1 and gives 1.
        If Me.ComboBox10.SelectedIndex / 2 <> Fix(Me.ComboBox10.SelectedIndex / 2) Then
            RAZM = 0
        Else
            RAZM = 1
        End If

        ' Only for the AutoCAD host: attach to the running instance and stop when none is found.
        ' An error while reading the idle state is ignored and the click goes on.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Dim oAcadApplication2
            Try
                oAcadApplication2 = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                oAcadApplication2.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", 0 + 16 + 4096, "Ошибка")
                Exit Sub
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is in the middle of a command; the click then
                ' ends with a message.
                If oAcadApplication2.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 0 + 16 + 4096, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            ' Segments may only be added to a drawing whose Subject summary property is exactly
            ' "Профиль закрытого перехода". Reading Activdoc1 throws once that drawing has been
            ' closed, and the Catch reports that case.
            If Activdoc1.SummaryInfo.Subject <> "Профиль закрытого перехода" Then
                MsgBox("Сважину можно построить только в профиле закрытого перехода!!!", 0 + 16 + 4096, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Профиль закрытого перехода был закрыт!!!", 0 + 16 + 4096, "Ошибка")
            Exit Sub
        End Try


        ' Brings the first process named "acad" to the foreground so the pick prompt below is in
        ' front. Any failure, such as there being no such process, is ignored.
        Try
            Dim procs As New System.Diagnostics.Process

            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                procs = Process.GetProcessesByName("acad")(0)
            End If

            SetForegroundWindow(procs.MainWindowHandle)

        Catch ex As Exception

        End Try


        Try
            ' Resolves the previous segment. If Block1 already is a "Скважина ГНБ" block
            ' reference, TN becomes its far end and the loop ends. If Block1 is Nothing, the
            ' late-bound property access throws and the Catch asks the user to pick a block.
            Do
                Try
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        If Block1.ObjectName = "AcDbBlockReference" Then
                            If Block1.EffectiveName = "Скважина ГНБ" Then

                                ' On this path PRprocent, PRparam1, kof, kof1 and kof2 keep the
                                ' values stored by the previous click; only TN is recomputed.
                                ATTs = Block1.GetAttributes
                                BPs = Block1.GetDynamicBlockProperties
                                IP = Block1.Insertionpoint

                                Try
                                    ' The far end is the insertion point moved by the value of
                                    ' property 2 along the angle in property 3 (radians). For
                                    ' example, IP (0,0) with 10 and angle 0 gives TN (10,0).
                                    TN(0) = IP(0) + BPs(2).value * Math.Cos(BPs(3).value)
                                    TN(1) = IP(1) + BPs(2).value * Math.Sin(BPs(3).value)
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                    ' Also reached when Block1 is some other object or block; TN is then left as
                    ' it was.
                    Exit Do
                Catch ex As Exception

                    Try
                        ' A notice asking for a pick; failing to show it does not stop the pick
                        ' that follows.
                        Dim forms = New ToastForm(rng.Next(2000, 2000), "Выберите скважину/штангу ГНБ!!!") With {.Height = rng.Next(100, 100)}
                        forms.Show()
                    Catch
                    End Try


                    Try
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim PIS As Object
                            PIS = Nothing
                            ' Waits for the user to pick an entity into Block1. A cancelled or
                            ' failed pick raises an error, which the inner Catch handles by
                            ' showing the form again and ending the click.
                            Activdoc1.Utility.GetEntity(Block1, PIS, "Выберите скважину/штангу ГНБ!")

                            If Block1.ObjectName = "AcDbBlockReference" Then
                                If Block1.EffectiveName = "Скважина ГНБ" Then
                                    ATTs = Block1.GetAttributes
                                    BPs = Block1.GetDynamicBlockProperties
                                    IP = Block1.Insertionpoint
                                    ' The picked block's angle property is kept as the previous
                                    ' segment's direction, in radians.
                                    PRparam1 = BPs(3).value
                                    TN(0) = IP(0) + BPs(2).value * Math.Cos(BPs(3).value)
                                    TN(1) = IP(1) + BPs(2).value * Math.Sin(BPs(3).value)
                                    ' A block whose property 20 holds the zero-angle option counts
                                    ' as 0 percent. Otherwise the grade is read from attribute 0,
                                    ' whose text has the form "i=<number>", so "i=12" gives 12.
                                    If BPs(20).value = "2) Угол 0 градусов" Then
                                        PRprocent = 0
                                    Else
                                        PRprocent = CDbl(ATTs(0).Textstring.ToString.Replace("i=", ""))
                                    End If

                                    ' kof is set to 0 here and after each placement; the angle
                                    ' adjustments below run only when kof is 0.
                                    kof = 0

                                    ' kof1 codes the vertical direction of the picked segment: 0
                                    ' when its end lies lower than its start, 1 when higher, 2
                                    ' when level.
                                    If IP(1) > TN(1) Then
                                        kof1 = 0
                                    End If

                                    If IP(1) < TN(1) Then
                                        kof1 = 1
                                    End If

                                    If IP(1) = TN(1) Then
                                        kof1 = 2
                                    End If

                                    ' kof2 codes the horizontal direction: 1 when the end lies to
                                    ' the right, 2 to the left. A vertical segment leaves kof2 as
                                    ' it was.
                                    If IP(0) < TN(0) Then
                                        kof2 = 1
                                    End If

                                    If IP(0) > TN(0) Then
                                        kof2 = 2
                                    End If
                                Else
                                    ' Clearing Block1 makes the next pass prompt for the pick
                                    ' again.
                                    Block1 = Nothing
                                    Continue Do
                                End If

                            Else
                                ' Any entity that is not a block reference is also rejected, and
                                ' the pick is repeated.
                                Block1 = Nothing
                                Continue Do
                            End If
                        End If
                    Catch
                        ' The pick failed: show the form again and stop without drawing.
                        Me.Show()
                        Exit Sub
                    End Try
                End Try
                ' A valid block was picked, so the loop ends.
                Exit Do
            Loop
            ' The chain may not continue from a point below Y 0.
            If TN(1) < 0 Then
                MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", 0 + 16 + 4096, "Ошибка")
                Exit Sub
            End If

            ' The trial point lies one unit up or down (RAZM) and 0.1 toward the side the previous
            ' segment runs (kof2 1 means right, anything else left). For example, TN (10,5), kof2
            ' 1 and RAZM 1 give InsPt (10.1,4,0). The 0.1 offset makes InsPt(0) differ from TN(0),
            ' so one of the two branches below applies.
            Try
                If kof2 = 1 Then
                    If RAZM = 1 Then
                        InsPt(0) = TN(0) + 0.1
                        InsPt(1) = TN(1) - 1
                        InsPt(2) = 0
                    Else
                        InsPt(0) = TN(0) + 0.1
                        InsPt(1) = TN(1) + 1
                        InsPt(2) = 0
                    End If
                Else
                    If RAZM = 1 Then
                        InsPt(0) = TN(0) - 0.1
                        InsPt(1) = TN(1) - 1
                        InsPt(2) = 0
                    Else
                        InsPt(0) = TN(0) - 0.1
                        InsPt(1) = TN(1) + 1
                        InsPt(2) = 0
                    End If
                End If
            Catch
            End Try
            ' Example: TN(1) 0.5 with RAZM 1 gives -0.5, and the click stops.
            If InsPt(1) < 0 Then
                MsgBox("Построение ниже точки отсчета НЕВОЗМОЖНО!", 0 + 16 + 4096, "Ошибка")
                Exit Sub
            End If
            ' Rightward branch. The leftward branch further down mirrors it, differing only in its
            ' angle formulas and a few property values.
            If TN(0) < InsPt(0) Then
                'To the right
                Try
                    ' PRR is the trial direction in radians. procent rounds it to whole degrees
                    ' with Format "0.", converts back and takes the absolute value of 100·tan. A
                    ' step of (0.1,-1) is about 275.71°, which rounds to 276°; tan 276° ≈ -9.514,
                    ' so procent starts at 951. The upward step gives the same 951.
                    Dim PRR As Double = Activdoc1.Utility.AngleFromXAxis(TN, InsPt)
                    Dim RASST As Double = Math.Sqrt((TN(0) - InsPt(0)) * (TN(0) - InsPt(0)) + (TN(1) - InsPt(1)) * (TN(1) - InsPt(1)))
                    procent = Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format(((PRR) / Math.PI) * 180, "0.")) * Math.PI / 180)))


                    ' Inserted at the chain end TN with unit scale and zero rotation; its
                    ' direction comes only from the dynamic angle property set below.
                    BLOCKfsdprofile = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                    ATTs = BLOCKfsdprofile.GetAttributes
                    BPs1 = BLOCKfsdprofile.GetDynamicBlockProperties
                    IP1 = BLOCKfsdprofile.Insertionpoint

                    ' The segment length comes from Профиль.TextBox100 through implicit String to
                    ' Double conversion and is written to property 2.
                    Dim param As Double = Профиль.TextBox100.Text
                    BPs1(2).value = param

                    ' When kof is nonzero, the trial angle PRR is used unchanged.
                    If kof = 0 Then
                        ' With CheckBox10 on, the segment may keep the previous direction;
                        ' otherwise its grade is stepped from the previous grade by TDI.
                        If Профиль.CheckBox10.Checked = True Then
                            ' Descending trial: the previous angle and grade are kept when the
                            ' previous grade is below the trial grade or the previous segment
                            ' ascended.
                            If TN(1) > InsPt(1) Then
                                'Higher
                                If PRprocent < procent Or kof1 = 1 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                            End If
                            If TN(1) = InsPt(1) Then
                                'Level
                                If PRprocent < procent Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                                If kof1 = 1 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                            End If
                            ' Ascending trial: the previous direction is kept when its grade is
                            ' larger and it did not descend. After a descending segment, the grade
                            ' drops by TDI (clamped at 0) and the angle is measured below the X
                            ' axis. For example, PRprocent 10 and TDI 3 give 7; atan 0.07 ≈ 4.00°,
                            ' and 360 − 4.00 rounds to 356°.
                            If TN(1) < InsPt(1) Then
                                'Lower
                                If PRprocent > procent And kof1 <> 0 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                End If
                            End If

                            BPs1(3).value = PRR

                            ' Caps the change: if the chosen grade still differs from the previous
                            ' grade by more than TDI, a descending or level trial gets PRprocent −
                            ' TDI pointing below the X axis, and an ascending one gets PRprocent +
                            ' TDI above it. With PRprocent 10, TDI 3 and procent 951, this gives
                            ' 7% at 356° or 13% at 7° (atan 0.13 ≈ 7.41°). A kept previous grade
                            ' has a gap of 0, so the cap does not apply to it.
                            If Math.Abs(PRprocent - procent) > TDI Then
                                If TN(1) > InsPt(1) Or TN(1) = InsPt(1) Then
                                    'Higher and Level
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                End If
                                If TN(1) < InsPt(1) Then
                                    'Lower
                                    procent = PRprocent + TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If

                                BPs1(3).value = PRR
                            End If

                        Else
                            ' Without CheckBox10, descending trial. After a descending segment, a
                            ' gap larger than TDI moves the grade by TDI toward the trial grade.
                            ' For example, PRprocent 10, TDI 3 and procent 951 give 13, and 360 −
                            ' 7.41 rounds to 353°. A gap of TDI or less keeps the trial PRR.
                            If TN(1) > InsPt(1) Then
                                If kof1 = 0 Then
                                    If procent > PRprocent Then
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent + TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                        End If

                                    Else
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent - TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                End If
                                ' After an ascending segment the grade drops by TDI. If that
                                ' passes zero, the segment tips downward with the leftover grade.
                                ' PRprocent 2 and TDI 5 give −3, so 3% at 358°; PRprocent 10 gives
                                ' 7%, still upward at 4°.
                                If kof1 = 1 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then
                                        procent = Math.Abs(PRprocent - TDI)
                                        PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    Else
                                        PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If

                                End If
                                ' After a level segment, a gap larger than TDI makes the downward
                                ' grade PRprocent + TDI.
                                If kof1 = 2 Then
                                    If Math.Abs(PRprocent - procent) > TDI Then
                                        procent = PRprocent + TDI
                                        If procent < 0 Then procent = 0
                                        PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                            End If
                            ' Ascending trial. After an ascending or level segment, the grade
                            ' moves by TDI with the angle taken above the X axis. After a
                            ' descending one, the grade drops by TDI and stays downward until it
                            ' passes zero; past zero, the leftover grade points upward.
                            If TN(1) < InsPt(1) Then
                                If kof1 = 1 Then
                                    If procent > PRprocent Then
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent + TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    Else
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent - TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                End If
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then
                                        procent = Math.Abs(PRprocent - TDI)
                                        PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    Else
                                        PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                                If kof1 = 2 Then
                                    If Math.Abs(PRprocent - procent) > TDI Then
                                        procent = PRprocent + TDI
                                        If procent < 0 Then procent = 0
                                        PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                            End If
                            ' Level trial: the previous grade drops by TDI (clamped at 0) and
                            ' keeps the previous direction, with kof1 0 meaning downward and 1
                            ' upward.
                            If TN(1) = InsPt(1) Then
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((2 * Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If
                                If kof1 = 1 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If
                            End If

                            BPs1(3).value = PRR
                        End If
                    Else
                        'kof<>0
                        BPs1(3).value = PRR
                    End If

                    ' TT10 becomes 1 when the previous block is extended instead of a new one
                    ' being kept; that skips the per-segment property setup below.
                    Dim TT10 As Integer = 0
                    ' Two zero grades in a row: the new block is deleted and the previous one is
                    ' lengthened by the new length. For example, 12.5 plus 5 gives 17.5, labelled
                    ' "L=17.5". The chain end becomes the extended block's insertion point plus
                    ' its full length along X.
                    If procent = 0 Then
                        If PRprocent = 0 Then
                            'удаление точки перфорации и радиуса

                            BLOCKfsdprofile.Delete()
                            BLOCKfsdprofile = Block1
                            ATTs = BLOCKfsdprofile.GetAttributes
                            BPs1 = BLOCKfsdprofile.GetDynamicBlockProperties
                            IP1 = BLOCKfsdprofile.Insertionpoint

                            BPs1(2).value = BPs1(2).value + param

                            ATTs(2).Textstring = "L=" & Format((BPs1(2).value), "0.0")

                            InsPtTR = BLOCKfsdprofile.Insertionpoint

                            InsPt(0) = InsPtTR(0) + BPs1(2).value * Math.Cos(0)
                            InsPt(1) = InsPtTR(1) + BPs1(2).value * Math.Sin(0)

                            BPs1(0).value = BPs1(2).value
                            BPs1(21).value = (BPs1(2).value / 2)
                            TT10 = 1
                        Else
                            ' First zero-grade segment after a sloped one: property 20 is switched
                            ' to the zero-angle option and property 21 is set to half the length.
                            BPs1(20).value = "2) Угол 0 градусов"
                            BPs1(21).value = BPs1(2).value / 2
                            ATTs(2).Textstring = "L=" & Профиль.TextBox100.Text

                        End If

                    End If
                    If TT10 = 0 Then
                        Try
                            ' The end point is recomputed from the length and angle actually
                            ' stored on the block. For example, TN (10,5), length 10 and angle 0
                            ' give (20,5).
                            InsPt(0) = TN(0) + BPs1(2).value * Math.Cos(BPs1(3).value)
                            InsPt(1) = TN(1) + BPs1(2).value * Math.Sin(BPs1(3).value)
                        Catch ex As Exception
                        End Try
                        ' TextBox101 is divided by 1000, so 500 becomes 0.5.
                        BPs1(15).value = Профиль.TextBox101.Text / 1000
                        ' Property 5 is set 6, 7 or 9 units above TN for Профиль.ComboBox10 index
                        ' 0, 1 or 2; any other index leaves the inserted value.
                        If Профиль.ComboBox10.SelectedIndex = 0 Then
                            BPs1(5).value = TN(1) + 6
                        End If
                        If Профиль.ComboBox10.SelectedIndex = 1 Then
                            BPs1(5).value = TN(1) + 7
                        End If
                        If Профиль.ComboBox10.SelectedIndex = 2 Then
                            BPs1(5).value = TN(1) + 9
                        End If

                        ' Horizontal span of the segment.
                        BPs1(0).value = Math.Abs(TN(0) - InsPt(0))

                        ' Attribute 0 gets the grade label, such as "i=13", and attribute 1 gets
                        ' the length text exactly as typed.
                        ATTs(0).Textstring = "i=" & CStr(procent)

                        ATTs(1).Textstring = "L=" & Профиль.TextBox100.Text

                        If TN(1) > InsPt(1) Then
                        End If
                        If TN(1) = InsPt(1) Then
                        End If
                        ' Only ascending segments get property 18 set to half the horizontal span
                        ' and property 17 set to 1, written as Short.
                        If TN(1) < InsPt(1) Then
                            BPs1(18).value = Math.Abs(TN(0) - InsPt(0)) / 2
                            BPs1(17).value = CShort(1)
                        End If
                        ' Профиль.SOPRB receives the new block's properties and insertion point
                        ' together with those of the previous segment.
                        If kof = 0 Then
                            Профиль.SOPRB(BPs1, BPs, IP1, IP)
                        End If
                    End If

                    ' Update applies the property changes, and the block becomes Block1, the
                    ' starting segment for the next click.
                    BLOCKfsdprofile.Update()
                    Block1 = BLOCKfsdprofile


                    IP = IP1
                    BPs = BPs1
                    ' These values carry over to the next click: the new grade, the angle in
                    ' radians, kof reset to 0, and kof1 from this segment's direction, using the
                    ' same coding (0 down, 1 up, 2 level) as the pick path.
                    PRprocent = procent
                    PRparam1 = PRR
                    kof = 0

                    If TN(1) > InsPt(1) Then kof1 = 0
                    If TN(1) < InsPt(1) Then kof1 = 1
                    If TN(1) = InsPt(1) Then kof1 = 2
                    ' TN moves to the new end. Because TN(0) now equals InsPt(0), the leftward
                    ' test below is false, so one branch runs per click.
                    TN(0) = InsPt(0)
                    TN(1) = InsPt(1)
                    TN(2) = InsPt(2)

                    ' Appends a row to Профиль.MassivSCVA at index KolSCVA holding the block,
                    ' kof1, the grade, the angle, a copy of TN and kof. Clone makes the stored
                    ' point independent of later moves of TN. A failure, such as KolSCVA beyond
                    ' the array bound, skips the row and leaves the count unchanged.
                    Try
                        'запись данных в массив
                        Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                        Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                        Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                        Профиль.KolSCVA = Профиль.KolSCVA + 1
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    ' Any failure while building the segment, such as the block lacking a dynamic
                    ' property index used here, ends here with a message and shows the form again.
                    MsgBox("Работайте в оригинальных шаблонах!!!", 0 + 16 + 4096, "Ошибка")
                    Me.Show()
                    Exit Sub
                End Try
            End If

            ' Leftward branch, with the same flow but angles in the left half-plane: π + atan for
            ' downward and π − atan for upward. For example, 7% downward gives 180 + 4.00, which
            ' rounds to 184°.
            If TN(0) > InsPt(0) Then
                'To the left
                Try
                    Dim PRR As Double = Activdoc1.Utility.AngleFromXAxis(TN, InsPt)
                    Dim RASST As Double = Math.Sqrt((TN(0) - InsPt(0)) * (TN(0) - InsPt(0)) + (TN(1) - InsPt(1)) * (TN(1) - InsPt(1)))
                    procent = Math.Round(Math.Abs(100 * Math.Tan(CDbl(Format(((PRR) / Math.PI) * 180, "0.")) * Math.PI / 180)))
                    ' When kof is 1, a trial grade above 40 percent only shows a warning; the
                    ' segment is still drawn.
                    If kof = 1 Then
                        If procent > 40 Then
                            Try
                                Dim forms = New ToastForm(rng.Next(2000, 2000), "Угол более 40% - нежелательно!") With {.Height = rng.Next(100, 100)}
                                forms.Show()
                            Catch
                            End Try
                        End If
                    End If


                    BLOCKfsdprofile = Activdoc1.ModelSpace.InsertBlock(TN, "Скважина ГНБ", 1, 1, 1, 0)

                    ATTs = BLOCKfsdprofile.GetAttributes
                    BPs1 = BLOCKfsdprofile.GetDynamicBlockProperties
                    IP1 = BLOCKfsdprofile.Insertionpoint
                    Dim param As Double = Профиль.TextBox100.Text
                    BPs1(2).value = param

                    If kof = 0 Then
                        If Профиль.CheckBox10.Checked = True Then
                            If TN(1) > InsPt(1) Then
                                'Higher
                                If PRprocent < procent Or kof1 = 1 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                            End If
                            If TN(1) = InsPt(1) Then
                                'Level
                                If PRprocent < procent Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                                If kof1 = 1 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                            End If
                            If TN(1) < InsPt(1) Then
                                'Lower
                                If PRprocent > procent And kof1 <> 0 Then
                                    PRR = PRparam1
                                    procent = PRprocent
                                End If
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI

                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                End If
                            End If
                            BPs1(3).value = PRR

                            ' The same TDI cap as in the rightward branch, using leftward angles.
                            If Math.Abs(PRprocent - procent) > TDI Then
                                If TN(1) > InsPt(1) Or TN(1) = InsPt(1) Then
                                    'Higher and Level
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                End If
                                If TN(1) < InsPt(1) Then
                                    'Lower
                                    procent = PRprocent + TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If

                                BPs1(3).value = PRR
                            End If

                        Else
                            ' Mirrors the rightward rules case by case; only the angle formulas
                            ' differ.
                            If TN(1) > InsPt(1) Then
                                If kof1 = 0 Then
                                    If procent > PRprocent Then
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent + TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180

                                        End If

                                    Else
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent - TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                End If
                                If kof1 = 1 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then
                                        procent = Math.Abs(PRprocent - TDI)
                                        PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    Else
                                        PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If

                                End If
                                If kof1 = 2 Then
                                    If Math.Abs(PRprocent - procent) > TDI Then
                                        procent = PRprocent + TDI
                                        If procent < 0 Then procent = 0
                                        PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                            End If
                            If TN(1) < InsPt(1) Then
                                If kof1 = 1 Then
                                    If procent > PRprocent Then
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent + TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    Else
                                        If Math.Abs(PRprocent - procent) > TDI Then
                                            procent = PRprocent - TDI
                                            If procent < 0 Then procent = 0
                                            PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                        End If
                                    End If
                                End If
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then
                                        procent = Math.Abs(PRprocent - TDI)
                                        PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    Else
                                        PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                                If kof1 = 2 Then
                                    If Math.Abs(PRprocent - procent) > TDI Then
                                        procent = PRprocent + TDI
                                        If procent < 0 Then procent = 0
                                        PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                    End If
                                End If
                            End If
                            If TN(1) = InsPt(1) Then
                                If kof1 = 0 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.PI + Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If
                                If kof1 = 1 Then
                                    procent = PRprocent - TDI
                                    If procent < 0 Then procent = 0
                                    PRR = CDbl(Format(((Math.PI - Math.Atan(procent / 100)) / Math.PI) * 180, "0.")) * Math.PI / 180
                                End If
                            End If
                            BPs1(3).value = PRR
                        End If
                    Else
                        BPs1(3).value = PRR
                    End If


                    Dim TT10 As Integer = 0
                    ' The same zero-grade extension as on the right, but toward the left.
                    If procent = 0 Then
                        If PRprocent = 0 Then
                            'удаление точки перфорации и радиуса

                            BLOCKfsdprofile.Delete()
                            BLOCKfsdprofile = Block1
                            ATTs = BLOCKfsdprofile.GetAttributes
                            BPs1 = BLOCKfsdprofile.GetDynamicBlockProperties
                            IP1 = BLOCKfsdprofile.Insertionpoint

                            BPs1(2).value = BPs1(2).value + param

                            ATTs(2).Textstring = "L=" & Format((BPs1(2).value), "0.0")

                            InsPtTR = BLOCKfsdprofile.Insertionpoint

                            ' A leftward extension ends the full length to the left of the
                            ' insertion point, and property 21 takes a negative half-length.
                            InsPt(0) = InsPtTR(0) - BPs1(2).value * Math.Cos(0)
                            InsPt(1) = InsPtTR(1) + BPs1(2).value * Math.Sin(0)

                            BPs1(0).value = BPs1(2).value
                            BPs1(21).value = (-BPs1(2).value / 2)
                            TT10 = 1
                        Else
                            BPs1(20).value = "2) Угол 0 градусов"
                            BPs1(21).value = (-BPs1(2).value / 2)
                            ATTs(2).Textstring = "L=" & Профиль.TextBox100.Text
                        End If


                    End If
                    If TT10 = 0 Then
                        Try
                            InsPt(0) = TN(0) + BPs1(2).value * Math.Cos(BPs1(3).value)
                            InsPt(1) = TN(1) + BPs1(2).value * Math.Sin(BPs1(3).value)
                        Catch ex As Exception
                        End Try
                        BPs1(15).value = Профиль.TextBox101.Text / 1000
                        If Профиль.ComboBox10.SelectedIndex = 0 Then
                            BPs1(5).value = TN(1) + 6
                        End If
                        If Профиль.ComboBox10.SelectedIndex = 1 Then
                            BPs1(5).value = TN(1) + 7
                        End If
                        If Профиль.ComboBox10.SelectedIndex = 2 Then
                            BPs1(5).value = TN(1) + 9
                        End If

                        BPs1(0).value = Math.Abs(TN(0) - InsPt(0))

                        ATTs(0).Textstring = "i=" & CStr(procent)

                        ATTs(1).Textstring = "L=" & Профиль.TextBox100.Text

                        If TN(1) < InsPt(1) Then
                            BPs1(18).value = Math.Abs(TN(0) - InsPt(0)) / 2
                            BPs1(17).value = CShort(1)
                        End If
                        If kof = 0 Then
                            Профиль.SOPRB(BPs1, BPs, IP1, IP)
                        End If
                    End If


                    ' Property 23 is set to 1 only for leftward segments.
                    BPs1(23).value = CShort(1)

                    BLOCKfsdprofile.Update()
                    Block1 = BLOCKfsdprofile

                    IP = IP1
                    BPs = BPs1
                    PRprocent = procent
                    PRparam1 = PRR
                    kof = 0

                    If TN(1) > InsPt(1) Then kof1 = 0
                    If TN(1) < InsPt(1) Then kof1 = 1
                    If TN(1) = InsPt(1) Then kof1 = 2
                    TN(0) = InsPt(0)
                    TN(1) = InsPt(1)
                    TN(2) = InsPt(2)

                    Try
                        'запись данных в массив
                        Профиль.MassivSCVA(Профиль.KolSCVA, 0) = Block1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 1) = kof1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 2) = PRprocent
                        Профиль.MassivSCVA(Профиль.KolSCVA, 3) = PRparam1
                        Профиль.MassivSCVA(Профиль.KolSCVA, 4) = TN.Clone()
                        Профиль.MassivSCVA(Профиль.KolSCVA, 5) = kof
                        Профиль.KolSCVA = Профиль.KolSCVA + 1
                    Catch ex As Exception

                    End Try


                Catch ex As Exception
                    MsgBox("Работайте в оригинальных шаблонах!!!", 0 + 16 + 4096, "Ошибка")
                    Me.Show()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
