' Draws the fillet arcs that join the cable lines of one dynamic block to the matching lines of a
' second block, and writes the shortened straight lengths back into both blocks. SOPR first sets
' one radius per line pair (H, H1, U, O1, D, H2). Each starts at radius and is offset by spacing
' values from the second block only under two form settings. The text of property 8 of the first
' block then picks which of six line pairs get an arc. Each pair goes through the same steps:
' intersect the two lines, get the tangent length from the angle between them, shorten both
' blocks' length properties by it, find the arc centre and add the arc to the model space of the
' drawing held in Activdoc.
Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' vardynamicblockproperties is the property list of the first block and
    ''' vardynamicblockpropertiespr that of the second; indices are fixed positions in those lists,
    ''' and point properties are read as arrays whose elements 0 and 1 are X and Y. T2 is added to
    ''' the points of both blocks before they are compared, T3 is taken off when a result is written
    ''' into the second block, and sloy is the layer for the arcs of the plain lines. Nothing is
    ''' returned: the output is the written length properties and the arcs left in model space.
    ''' </summary>
    Public Sub SOPR(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, ByVal radius As Double, ByVal T2() As Double, ByVal T3() As Double, ByVal sloy As String)
        ' Any exception ends the method: the hidden helper lines are removed and the exception is
        ' passed on to the caller. Properties already written and arcs already
        ' added stay in the drawing.
        Dim Line1 As Object = Nothing, Line2 As Object = Nothing
        Try
            ' The pii values are the lengths sqrt(x²+y²) of point properties 21, 35, 5, DISTANCE,
            ' 17 and 29 of the second block. They stay 0 unless one of the two form conditions
            ' below holds.
            Dim pii As Double = 0
            Dim pii1 As Double = 0
            Dim pii2 As Double = 0
            Dim pii3 As Double = 0
            Dim pii4 As Double = 0
            Dim pii5 As Double = 0
            Dim bi As Double = 0
            Dim bi2 As Double = 0
            ' One radius per line pair, as the arc blocks below use them: U for the pair at 43/45,
            ' O1 for DISTANCE/12, D for 17/19, H for 21/23, H2 for 29/31 and H1 for 35/37.
            Dim H, H1, U, O1, D, H2 As Double
            Dim TT1(2), TT2(2), TT3(2), TT4(2), TT5(2), TT6(2), TT7(2), te(2) As Double
            Dim DW1(2), DT1_Tr(2), DT2_Tr(2), DT3_Tr(2), DT4_Tr(2), DTA_Tr(2), DTB_Tr(2), DTC_Tr(2), DF4_Tr(2), DF3_Tr(2), Df5_Tr(2), M0(2), DT0(2), M1(2), M2(2), nap(2), T1RAB(2), T2RAB(2), T3RAB(2) As Double
            Dim bi21(2), bi22(2), bi23(2), bi24(2), bi25(2), bi26(2), bi27(2), bi28(2), bi29(2), bi30(2), bi31(2), bi32(2), bi33(2), bi34(2), bi35(2), bi36(2), bi37(2), bi38(2), bi39(2), bi40(2), bi45(2) As Double
            Dim bi1_2(2), bi2_2(2) As Double
            ' Declared As Object, so arithmetic on these is late bound; they hold Doubles once
            ' assigned. Arc1 and Arc2 hold the two candidate arcs created in model space.
            Dim lenght12, xxx, NAPR, dv, lenght23, Arc1, Arc2, k1, k2, k3, q, v As Object
            Dim bi41(2), bi42(2), bi43(2), bi44(2) As Double

            ' Property 4 of each block holds an angle in radians; bi (second block) and bi2 (first
            ' block) hold it in degrees for the angle test below.
            bi = Val((vardynamicblockpropertiespr(4).value * 180) / Math.PI)
            bi2 = Val((vardynamicblockproperties(4).value * 180) / Math.PI)
            ' Every radius starts at radius, which is what all arcs use when neither offset
            ' condition below is met.
            H = radius
            H1 = radius
            U = radius
            O1 = radius
            D = radius
            H2 = radius

            ' Offsets apply with ComboBox1 on item 2 and the first tab, or with CheckBox27 ticked
            ' and the third tab in the block after this one. TabControl1.SelectedIndex can't be 0
            ' and 2 at once, so at most one of the two blocks runs, and both compute the same
            ' values.
            If ComboBox1.SelectedIndex = 2 And TabControl1.SelectedIndex = 0 Then
                pii = Math.Sqrt((vardynamicblockpropertiespr(21).value(0) ^ 2) + (vardynamicblockpropertiespr(21).value(1) ^ 2))
                ' The sign flag is read from the first block while the magnitude comes from the
                ' second: a stored vector (3,4) gives pii1 = 5, or −5 when property 41 equals 1.
                ' The same holds for pii3 with flag 15 and pii5 with flag 40.
                If vardynamicblockproperties(41).value = 1 Then
                    pii1 = -Math.Sqrt((vardynamicblockpropertiespr(35).value(0) ^ 2) + (vardynamicblockpropertiespr(35).value(1) ^ 2))
                Else
                    pii1 = Math.Sqrt((vardynamicblockpropertiespr(35).value(0) ^ 2) + (vardynamicblockpropertiespr(35).value(1) ^ 2))
                End If
                pii2 = Math.Sqrt((vardynamicblockpropertiespr(5).value(0) ^ 2) + (vardynamicblockpropertiespr(5).value(1) ^ 2))
                If vardynamicblockproperties(15).value = 1 Then
                    pii3 = -Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0) ^ 2) + (vardynamicblockpropertiespr(DISTANCE).value(1) ^ 2))
                Else
                    pii3 = Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0) ^ 2) + (vardynamicblockpropertiespr(DISTANCE).value(1) ^ 2))
                End If
                pii4 = Math.Sqrt((vardynamicblockpropertiespr(17).value(0) ^ 2) + (vardynamicblockpropertiespr(17).value(1) ^ 2))
                If vardynamicblockproperties(40).value = 1 Then
                    pii5 = -Math.Sqrt((vardynamicblockpropertiespr(29).value(0) ^ 2) + (vardynamicblockpropertiespr(29).value(1) ^ 2))
                Else
                    pii5 = Math.Sqrt((vardynamicblockpropertiespr(29).value(0) ^ 2) + (vardynamicblockpropertiespr(29).value(1) ^ 2))
                End If

                ' And binds tighter than Or, so this is four alternatives comparing the two block
                ' angles in degrees. Example: bi = 120, bi2 = 60 meets the first (120 > 60, 120 <=
                ' 180, 60 < 180) and takes this branch. bi = 60, bi2 = 120 meets none and takes
                ' the Else branch. The branch decides which radius stays at radius and how the
                ' others are offset from it.
                If bi > bi2 And bi <= 180 And bi2 < 180 Or bi < bi2 And bi < 180 And bi2 >= 270 Or bi > bi2 And bi > 180 And bi2 >= 180 Or bi > bi2 And bi > 180 And bi2 > 90 And bi2 < 180 Then

                    ' Labels 1) and 2) use only U and O1 below, so only O1 moves, by pii3: added
                    ' here, subtracted in the Else branch.
                    If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                        U = U
                        O1 = U + pii3
                    Else
                        H = H
                        ' H stays at radius and the others are measured from it. Example: radius =
                        ' 10, pii = 2, pii1 = 1, pii2 = 3, pii3 = −1.5 (flag 15 set), pii4 = 4,
                        ' pii5 = 0.5 give H1 = 13, U = 9, O1 = 10.5, D = 16, H2 = 12.5.
                        H1 = H + (pii + pii1)
                        U = H + (pii - pii2)
                        O1 = H + (pii + pii3)
                        D = H + (pii + pii4)
                        H2 = H + (pii + pii5)
                    End If
                Else
                    If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                        U = U
                        O1 = U - pii3
                    Else
                        ' D stays at radius and the others are measured from it through pii4; H2
                        ' starts from its own value, which is still radius. With the same numbers:
                        ' H2 = 13.5, O1 = 15.5, U = 11, H1 = 13, H = 16.
                        H2 = H2 + (pii4 - pii5)
                        D = D
                        O1 = D + (pii4 - pii3)
                        U = D + (pii4 - pii2)
                        H1 = D + (pii4 - pii1)
                        H = D + (pii4 + pii)
                    End If
                End If
            End If
            ' Repeats the offset block above statement for statement for the third tab. A change
            ' to one needs the same change in the other, or the two tabs will size the arcs
            ' differently.
            If CheckBox27.Checked And TabControl1.SelectedIndex = 2 Then

                pii = Math.Sqrt((vardynamicblockpropertiespr(21).value(0) ^ 2) + (vardynamicblockpropertiespr(21).value(1) ^ 2))
                If vardynamicblockproperties(41).value = 1 Then
                    pii1 = -Math.Sqrt((vardynamicblockpropertiespr(35).value(0) ^ 2) + (vardynamicblockpropertiespr(35).value(1) ^ 2))
                Else : pii1 = Math.Sqrt((vardynamicblockpropertiespr(35).value(0) ^ 2) + (vardynamicblockpropertiespr(35).value(1) ^ 2))
                End If
                pii2 = Math.Sqrt((vardynamicblockpropertiespr(5).value(0) ^ 2) + (vardynamicblockpropertiespr(5).value(1) ^ 2))
                If vardynamicblockproperties(15).value = 1 Then
                    pii3 = -Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0) ^ 2) + (vardynamicblockpropertiespr(DISTANCE).value(1) ^ 2))
                Else : pii3 = Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0) ^ 2) + (vardynamicblockpropertiespr(DISTANCE).value(1) ^ 2))
                End If
                pii4 = Math.Sqrt((vardynamicblockpropertiespr(17).value(0) ^ 2) + (vardynamicblockpropertiespr(17).value(1) ^ 2))
                If vardynamicblockproperties(40).value = 1 Then
                    pii5 = -Math.Sqrt((vardynamicblockpropertiespr(29).value(0) ^ 2) + (vardynamicblockpropertiespr(29).value(1) ^ 2))
                Else : pii5 = Math.Sqrt((vardynamicblockpropertiespr(29).value(0) ^ 2) + (vardynamicblockpropertiespr(29).value(1) ^ 2))
                End If
                ' Same four-way angle test on the same bi and bi2 as above.
                If bi > bi2 And bi <= 180 And bi2 < 180 Or bi < bi2 And bi < 180 And bi2 >= 270 Or bi > bi2 And bi > 180 And bi2 >= 180 Or bi > bi2 And bi > 180 And bi2 > 90 And bi2 < 180 Then
                    If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                        U = U
                        O1 = U + pii3
                    Else
                        H = H
                        H1 = H + (pii + pii1)
                        U = H + (pii - pii2)
                        O1 = H + (pii + pii3)
                        D = H + (pii + pii4)
                        H2 = H + (pii + pii5)

                    End If
                Else
                    If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                        U = U
                        O1 = U - pii3
                    Else
                        H2 = H2 + (pii4 - pii5)
                        D = D
                        O1 = D + (pii4 - pii3)
                        U = D + (pii4 - pii2)
                        H1 = D + (pii4 - pii1)
                        H = D + (pii4 + pii)
                    End If
                End If
            End If

            ' First arc: the pair at properties 43 and 45, radius U, layer sloy, drawn for labels
            ' 1), 2) and 7) to 14). Labels are compared as exact strings, so a property 8 text
            ' matching none of them draws no arc here, and the same holds for every arc block
            ' below.
            If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                ' Points a and b of the line come from the first block (bi21, bi23), and the same
                ' two indices of the second block give T1RAB and T3RAB. Each assignment replaces
                ' the local array variable with the property's value.
                bi21 = vardynamicblockproperties(43).value
                bi23 = vardynamicblockproperties(45).value
                T1RAB = vardynamicblockpropertiespr(43).value
                T3RAB = vardynamicblockpropertiespr(45).value
                ' M0→DT0 is the first block's line and M1→M2 the second block's. All four points
                ' get T2 added and Z set to 0, so the work below is 2D.
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                ' Atan of dx/dy gives each line's direction measured from the Y axis, confined to
                ' (−π/2, π/2), so the difference loses which way along the line each one points. A
                ' line with dy = 0 gives ±Infinity in the ratio and Atan returns ±π/2; if both dx
                ' and dy are 0 the result is NaN.
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                ' Turns a small difference into its supplement so that xxx acts as the angle at
                ' the corner between the lines. Example: a difference of 0.5 rad becomes π − 0.5 ≈
                ' 2.642; a difference of exactly π/2 is kept.
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                ' Tangent length is the distance from the lines' intersection to where an arc of
                ' radius U touches each line, U / tan(angle/2). Example: U = 10 and xxx ≈ 2.642
                ' give tan(1.321) ≈ 3.92 and NAPR ≈ 2.55; at xxx = π/2 NAPR equals U. Abs keeps it
                ' positive when xxx is negative.
                NAPR = Math.Abs(U / Math.Tan(xxx / 2))
                ' k1 and k2 are 2D cross products for intersecting line M0→DT0 with line M1→M2. k1
                ' = (M0−DT0)×(M2−M1), which is zero when the lines are parallel, and k2 =
                ' (M0−M1)×(M2−M1).
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                ' q is how far along M0→DT0 the intersection bi31 lies (0 at M0, 1 at DT0).
                ' Example: M0 = (0,10), DT0 = (0,5), M1 = (1,0), M2 = (5,0) give k1 = −20, k2 =
                ' −40, q = 2 and bi31 = (0,0), beyond DT0.
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    ' Property 44 of the first block becomes the distance from its point b
                    ' (without T2) to the intersection (with T2 taken off), minus NAPR. Property
                    ' 42 of the second block uses its point a and takes T3 off instead. Nothing
                    ' clamps these, so they go negative when the point is closer than NAPR to the
                    ' intersection. In the example, with T2 = T3 = 0 and radius 2 (NAPR = 2):
                    ' property 44 = 5 − 2 = 3 and property 42 = 1 − 2 = −1.
                    vardynamicblockproperties(44).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(42).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    ' Parallel lines have no intersection, so q = 0 puts bi31 at M0 and the same
                    ' length formulas run from there. The direction difference is then 0, which
                    ' the fold turns into π, so NAPR comes out near 0.
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(44).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(42).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If
                ' bi41 is the tangent point on the first block's line, NAPR from bi31 towards DT0:
                ' in the example (0,0) − 2·(0,−5)/5 = (0,2). If bi31 falls exactly on DT0,
                ' lenght12 is 0 and the division gives non-finite coordinates.
                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                ' bi42 is the tangent point on the second block's line, NAPR from bi31 on the side
                ' away from M2: in the example (0,0) + 2·(−5,0)/5 = (−2,0).
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                ' bi43 is the midpoint of the two tangent points, (−1,1) in the example; the arc
                ' centre lies on the ray from bi31 through it.
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                ' dv is the distance from the corner to the arc centre, the hypotenuse of radius U
                ' and tangent length NAPR: √(4+4) ≈ 2.83 in the example.
                dv = Math.Sqrt(U * U + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                ' bi44, the arc centre, is dv from bi31 towards bi43: (0,0) − 2.83·(1,−1)/1.41 =
                ' (−2,2), which is 2 from both (0,2) and (−2,0). Its Z keeps the 0 it was given on
                ' declaration.
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                ' The two hidden lines from the centre to each tangent point exist only to read
                ' their Angle, the direction from start point to end point, which AddArc takes as
                ' start and end angles.
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                ' AddArc runs counter-clockwise from start angle to end angle. These two arcs
                ' therefore split the circle between them: one from bi41's direction to bi42's,
                ' the other back again.
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, U, Line1.Angle, Line2.Angle)
                Arc1.Layer = sloy
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, U, Line2.Angle, Line1.Angle)
                Arc2.Layer = sloy
                ' Deleting the longer arc keeps the one of at most half a circle that joins the
                ' two tangent points; when both lengths are equal, Arc2 is the one deleted.
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                ' Line1 and Line2 keep referring to these erased objects until the next arc block
                ' reassigns them.
                Line1.Delete()
                Line2.Delete()
            End If
            ' Second arc: the pair at DISTANCE and 12, radius O1, layer Кабель_ВОЛС, for labels
            ' 2), 8), 10), 12) and 14). The steps are the same as the first arc; the lengths go to
            ' property 11 of the first block and 9 of the second.
            If vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                bi21 = vardynamicblockproperties(DISTANCE).value
                bi23 = vardynamicblockproperties(12).value
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                T1RAB = vardynamicblockpropertiespr(DISTANCE).value
                T3RAB = vardynamicblockpropertiespr(12).value
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                ' Each arc block repeats the first one with its own indices and radius, so a
                ' change to the geometry has to be made in all six.
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                NAPR = Math.Abs(O1 / Math.Tan(xxx / 2))
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(11).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(9).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(11).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(9).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If
                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                dv = Math.Sqrt(O1 * O1 + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, O1, Line1.Angle, Line2.Angle)
                ' A failed layer assignment is swallowed here, so the arc stays on the layer it
                ' was created on and drawing goes on. The fifth and sixth arcs set the same layer
                ' without this guard.
                Try
                    Arc1.Layer = "Кабель_ВОЛС"
                Catch ss As Exception
                End Try
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, O1, Line2.Angle, Line1.Angle)
                Try
                    Arc2.Layer = "Кабель_ВОЛС"
                Catch ss As Exception
                End Try
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                Line1.Delete()
                Line2.Delete()
            End If
            ' Third arc: the pair at 17 and 19, radius D, layer sloy, for labels 3) to 14). The
            ' lengths go to property 18 of the first block and 16 of the second.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                bi21 = vardynamicblockproperties(17).value
                bi23 = vardynamicblockproperties(19).value
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                T1RAB = vardynamicblockpropertiespr(17).value
                T3RAB = vardynamicblockpropertiespr(19).value
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                NAPR = Math.Abs(D / Math.Tan(xxx / 2))
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    ' Distance from point 19 of the first block to the corner, less the tangent
                    ' length for radius D; the second block's value below measures from its point
                    ' 17 and takes T3 off.
                    vardynamicblockproperties(18).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(16).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(18).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(16).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If
                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                dv = Math.Sqrt(D * D + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, D, Line1.Angle, Line2.Angle)
                Arc1.Layer = sloy
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, D, Line2.Angle, Line1.Angle)
                Arc2.Layer = sloy
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                Line1.Delete()
                Line2.Delete()
            End If
            ' Fourth arc: the pair at 21 and 23, radius H, layer sloy, for the same labels as the
            ' third. The lengths go to property 22 of the first block and 20 of the second.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                bi21 = vardynamicblockproperties(21).value
                bi23 = vardynamicblockproperties(23).value
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                T1RAB = vardynamicblockpropertiespr(21).value
                T3RAB = vardynamicblockpropertiespr(23).value
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                ' For a fixed corner angle, NAPR and dv scale with H: doubling H doubles both and
                ' moves the centre twice as far from the corner.
                NAPR = Math.Abs(H / Math.Tan(xxx / 2))
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(22).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(20).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(22).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(20).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If
                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                dv = Math.Sqrt(H * H + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, H, Line1.Angle, Line2.Angle)
                Arc1.Layer = sloy
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, H, Line2.Angle, Line1.Angle)
                Arc2.Layer = sloy
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                Line1.Delete()
                Line2.Delete()
            End If
            ' Fifth arc: the pair at 29 and 31, radius H2, layer Кабель_ВОЛС, for labels 4), 5),
            ' 8), 9), 13) and 14). The lengths go to property 30 of the first block and 28 of the
            ' second.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                bi21 = vardynamicblockproperties(29).value
                bi23 = vardynamicblockproperties(31).value
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                T1RAB = vardynamicblockpropertiespr(29).value
                T3RAB = vardynamicblockpropertiespr(31).value
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                NAPR = Math.Abs(H2 / Math.Tan(xxx / 2))
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(30).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(28).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(30).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(28).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If

                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                dv = Math.Sqrt(H2 * H2 + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, H2, Line1.Angle, Line2.Angle)
                ' This layer assignment is not guarded. If it throws, the outer Catch removes the
                ' helper lines and rethrows, with Arc1 left in the drawing and Arc2 not yet
                ' created.
                Arc1.Layer = "Кабель_ВОЛС"
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, H2, Line2.Angle, Line1.Angle)
                Arc2.Layer = "Кабель_ВОЛС"
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                Line1.Delete()
                Line2.Delete()
            End If
            ' Sixth arc: the pair at 35 and 37, radius H1, layer Кабель_ВОЛС, for labels 4), 6),
            ' 8), 11), 12) and 13). The lengths go to property 36 of the first block and 34 of the
            ' second.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then
                bi21 = vardynamicblockproperties(35).value
                bi23 = vardynamicblockproperties(37).value
                M0(0) = bi21(0) + T2(0)
                M0(1) = bi21(1) + T2(1)
                M0(2) = 0
                DT0(0) = bi23(0) + T2(0)
                DT0(1) = bi23(1) + T2(1)
                DT0(2) = 0
                T1RAB = vardynamicblockpropertiespr(35).value
                T3RAB = vardynamicblockpropertiespr(37).value
                M1(0) = T1RAB(0) + T2(0)
                M1(1) = T1RAB(1) + T2(1)
                M1(2) = 0
                M2(0) = T3RAB(0) + T2(0)
                M2(1) = T3RAB(1) + T2(1)
                M2(2) = 0
                xxx = Math.Atan((M0(0) - DT0(0)) / (M0(1) - DT0(1))) - Math.Atan((M1(0) - M2(0)) / (M1(1) - M2(1)))
                If Math.Abs(xxx) < (Math.PI / 2) Then xxx = Math.PI - xxx
                NAPR = Math.Abs(H1 / Math.Tan(xxx / 2))
                k1 = (M0(0) - DT0(0)) * (M2(1) - M1(1)) - (M0(1) - DT0(1)) * (M2(0) - M1(0))
                k2 = (M0(0) - M1(0)) * (M2(1) - M1(1)) - (M0(1) - M1(1)) * (M2(0) - M1(0))
                k3 = (M0(0) - DT0(0)) * (M0(1) - M1(1)) - (M0(1) - DT0(1)) * (M0(0) - M1(0))
                If k1 <> 0 Then
                    q = k2 / k1
                    v = k3 / k1
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(36).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(34).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                Else
                    q = 0
                    v = 0
                    bi31(0) = M0(0) + q * (DT0(0) - M0(0))
                    bi31(1) = M0(1) + q * (DT0(1) - M0(1))
                    vardynamicblockproperties(36).value = (Math.Sqrt((bi23(0) - (bi31(0) - T2(0))) * (bi23(0) - (bi31(0) - T2(0))) + (bi23(1) - (bi31(1) - T2(1))) * (bi23(1) - (bi31(1) - T2(1)))) - NAPR)
                    vardynamicblockpropertiespr(34).value = (Math.Sqrt((T1RAB(0) - (bi31(0) - T3(0))) * (T1RAB(0) - (bi31(0) - T3(0))) + (T1RAB(1) - (bi31(1) - T3(1))) * (T1RAB(1) - (bi31(1) - T3(1)))) - NAPR)
                End If
                lenght12 = Math.Sqrt((bi31(0) - DT0(0)) * (bi31(0) - DT0(0)) + (bi31(1) - DT0(1)) * (bi31(1) - DT0(1)))
                bi41(0) = bi31(0) - (NAPR * (bi31(0) - DT0(0))) / lenght12
                bi41(1) = bi31(1) - (NAPR * (bi31(1) - DT0(1))) / lenght12
                bi41(2) = 0
                lenght12 = Math.Sqrt((bi31(0) - M2(0)) * (bi31(0) - M2(0)) + (bi31(1) - M2(1)) * (bi31(1) - M2(1)))
                bi42(0) = bi31(0) + (NAPR * (bi31(0) - M2(0))) / lenght12
                bi42(1) = bi31(1) + (NAPR * (bi31(1) - M2(1))) / lenght12
                bi42(2) = 0
                bi43(0) = ((bi41(0) - bi42(0)) / 2) + bi42(0)
                bi43(1) = ((bi41(1) - bi42(1)) / 2) + bi42(1)
                dv = Math.Sqrt(H1 * H1 + (NAPR * NAPR))
                lenght23 = Math.Sqrt((bi31(0) - bi43(0)) * (bi31(0) - bi43(0)) + (bi31(1) - bi43(1)) * (bi31(1) - bi43(1)))
                bi44(0) = bi31(0) - (dv * (bi31(0) - bi43(0))) / lenght23
                bi44(1) = bi31(1) - (dv * (bi31(1) - bi43(1))) / lenght23
                Line1 = Activdoc.ModelSpace.AddLine(bi44, bi41)
                Line1.Visible = False
                Line2 = Activdoc.ModelSpace.AddLine(bi44, bi42)
                Line2.Visible = False
                Arc1 = Activdoc.ModelSpace.AddArc(bi44, H1, Line1.Angle, Line2.Angle)
                ' Unguarded, as in the fifth arc: a missing or locked layer ends the whole method
                ' through the outer Catch.
                Arc1.Layer = "Кабель_ВОЛС"
                Arc2 = Activdoc.ModelSpace.AddArc(bi44, H1, Line2.Angle, Line1.Angle)
                Arc2.Layer = "Кабель_ВОЛС"
                If Arc1.ArcLength > Arc2.ArcLength Then
                    Arc1.Delete()
                Else
                    Arc2.Delete()
                End If
                Line1.Delete()
                Line2.Delete()
            End If

        Catch e As Exception
            ' Each Delete is wrapped on its own so a failure on Line1 doesn't stop Line2 from
            ' being removed. Either may already be erased by a finished arc block, since the
            ' variables keep their last objects.
            Try
                If Line1 IsNot Nothing Then Line1.Delete()
            Catch
            End Try
            Try
                If Line2 IsNot Nothing Then Line2.Delete()
            Catch
            End Try
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace.
            Throw
        End Try
    End Sub
End Class
