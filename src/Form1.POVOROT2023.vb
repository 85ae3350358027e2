' Computes a rotation angle from two angles, Gold and param1, and writes it into entries of a
' block property array. POVOROT2023 sorts the pair into one of three cases: an ordinary turn, or
' one of two turns that cross 0 degrees. In each case it first rejects a turn larger than the
' limit in column 5 of row z of MassivOpor, returning a message in VIHD. Otherwise it sets the
' form field UGOLUO from ComboBox21. It then writes property 28, and for some codes property 26,
' of vardynamicblockpropertiesBl, chosen by the type in column 3 and the code in column 11 of that
' row. Form state in ComboBox8, NOVIYBlock, Ugol15 and UgolGr steers the choice, and Activdoc is
' used only to let the user pick a point.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Gold and param1 are radians; every range test turns them into degrees with /π*180 and
    ''' assumes 0 to 360. Gold, param1, param2, lold, z and T2 are only read. VIHD is written only
    ''' when a turn is rejected and is never cleared here. Row z of MassivOpor supplies every
    ''' decision through columns 0, 3, 4, 5, 11 and 14. T2 is the base point for the point prompt.
    ''' </summary>
    Public Sub POVOROT2023(Activdoc As Object, ByRef Gold As Object, ByRef param1 As Double, ByRef param2 As Double,
                           ByRef vardynamicblockpropertiesBl As Object, ByRef z As Integer, ByRef VIHD As String, ByRef T2() As Double, ByRef lold As Double)
        ' The outer Try swallows every exception. A failed conversion or an index outside the
        ' property array therefore ends the routine silently, and any property values already
        ' written stay as they are.
        Try
            ' And binds tighter than Or, so this is a list of alternatives. Each gives degree
            ' ranges for Gold and param1, and some also require the raw difference to be under
            ' 180. Together they select the pairs whose limit test uses the plain difference, e.g.
            ' Gold 30° and param1 90°. The two later blocks take pairs whose raw difference is
            ' over 180. All three are separate If statements, not ElseIf, and each is tested on
            ' its own.
            If (Gold / Math.PI * 180) >= 90 And (param1 / Math.PI * 180) > 180 And (param1 / Math.PI * 180) <= 270 Or (Gold / Math.PI * 180) <= 270 And (param1 / Math.PI * 180) <= 180 And (param1 / Math.PI * 180) >= 90 Or (Gold / Math.PI * 180) <= 180 And (param1 / Math.PI * 180) <= 90 Or (Gold / Math.PI * 180) >= 180 And (param1 / Math.PI * 180) >= 180 Or (Gold / Math.PI * 180) <= 90 And (param1 / Math.PI * 180) <= 270 And (param1 / Math.PI * 180) > 180 And Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) < 180 Or (Gold / Math.PI * 180) > 270 And (param1 / Math.PI * 180) >= 90 And (param1 / Math.PI * 180) < 180 And Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) < 180 Or (Gold / Math.PI * 180) > 180 And (param1 / Math.PI * 180) < 90 And Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) < 180 Or (Gold / Math.PI * 180) < 180 And (param1 / Math.PI * 180) > 270 And Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) < 180 Then

                ' The limit check compares the plain difference in degrees with the permitted
                ' angle in column 5. The 0.000001 slack lets a turn sitting at the limit pass
                ' despite rounding, e.g. a limit of 30 and a computed 30.0000004. CDbl throws on a
                ' non-numeric limit, and the outer Catch turns that into a silent exit.
                If ((Math.Abs(param1 - Gold) / Math.PI * 180) - 0.000001) > CDbl(MassivOpor(z, 5)) Then
                    ' The message says the rotation angle exceeds the permitted angle for the item
                    ' named in column 0, followed by that permitted angle in degrees. Exit Sub
                    ' then leaves UGOLUO and every property untouched.
                    VIHD = "Угол поворота превышает допустимый угол для " & MassivOpor(z, 0) & "!" & vbCrLf & "(допустимый угол-" & MassivOpor(z, 5) & " гр.)"
                    Exit Sub
                End If

                ' UGOLUO is a form-level field that this routine only writes. Index 0, or any
                ' other selection of ComboBox21, leaves its earlier value in place.
                Try
                    If ComboBox21.SelectedIndex = 1 Or ComboBox21.SelectedIndex = 2 Then
                        If ComboBox21.SelectedIndex = 1 Then
                            If (param1 > Gold) Then
                                ' (param1 − Gold)/2 + Gold is the mean of the two angles. Adding
                                ' 3π/2 when param1 > Gold and subtracting π/2 otherwise give the
                                ' same direction modulo 2π, so index 1 yields the mean minus 90°.
                                ' For Gold 30° and param1 90°, that is 60 + 270 = 330°, i.e. −30°.
                                ' Results are not reduced into 0..2π.
                                UGOLUO = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) + Math.PI
                            Else
                                UGOLUO = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                            End If
                        End If
                        ' Index 2 takes the other side: both branches reduce to the mean plus 90°,
                        ' e.g. 60 + 90 = 150° for the pair above.
                        If ComboBox21.SelectedIndex = 2 Then
                            If (param1 > Gold) Then
                                UGOLUO = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                            Else
                                UGOLUO = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) + Math.PI
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Type 1 and any numeric type above 3 share this block. The > 3 test converts the
                ' column value to a number. Because Or does not short-circuit, that test runs even
                ' when the value is "1", so a type that cannot be read as a number throws into the
                ' outer Catch.
                If (MassivOpor(z, 3) = "1") Or (MassivOpor(z, 3) > 3) Then
                    ' pr records whether a column 11 code produced the angle. If it stays 0, the
                    ' default below writes property 28. That covers an empty column, an unknown
                    ' code, a code whose branch is empty such as 0 or 4, and an exception thrown
                    ' before pr is set.
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            ' Column 11 holds a code, optionally followed by * and a parameter.
                            ' The number of parts decides which code list is searched, so "5"
                            ' alone or "3*x" match nothing here and fall to the default.
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "0" Then
                                End If
                                ' Code 1 lets ComboBox8 decide. Indexes 0 and 1 use the same two
                                ' formulas as ComboBox21 indexes 1 and 2, and index 2 asks the
                                ' user for a point. pr is set even when ComboBox8 has some other
                                ' index, which leaves property 28 unchanged.
                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        If (param1 > Gold) Then
                                            ' Index 0 gives the mean minus 90° modulo 2π: Gold 30°
                                            ' and param1 90° give 60 + 270 = 330°, while Gold 90°
                                            ' and param1 30° give 60 − 90 = −30°.
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) + Math.PI
                                        Else
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                        End If
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        If (param1 > Gold) Then
                                            ' Index 1 gives the mean plus 90° in both branches,
                                            ' since −π/2 + π equals +π/2.
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                        Else
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) + Math.PI
                                        End If
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            ' The prompt asks for the position of the console and
                                            ' uses T2 as the base point. AngleFromXAxis then
                                            ' returns the angle of the line from T2 to the picked
                                            ' point, measured from the X axis.
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            ' If the prompt or the measurement throws, the
                                            ' fallback adds 4.71238898038469, which equals 3π/2.
                                            ' The result is param1 − 90° modulo 2π.
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If
                                    pr = 1
                                End If

                                ' Code 5 gives the same value as the default: the mean plus 90°
                                ' when param1 > Gold, minus 90° otherwise.
                                If ras(0) = "5" Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "4" Then
                                End If
                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "3" Then
                                    ' Code 3 swaps the signs used by code 5, putting the result on
                                    ' the other side of the mean: Gold 30° and param1 90° give 60
                                    ' − 90 = −30°.
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "10" Then
                                    ' Code 10 takes param1 as it is and ignores Gold.
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' The default for types 1 and above 3 is the mean plus 90° when param1 > Gold,
                    ' else minus 90°. For example, Gold 90° and param1 30° give 60 − 90 = −30°.
                    If pr = 0 Then
                        If (param1 > Gold) Then
                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                        Else
                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                        End If
                    End If

                End If
                ' Type 2 repeats code 1 from type 1 and adds codes 8 and 9. Its empty codes 0, 2,
                ' 4 and 5 fall through to the same default as type 1.
                If (MassivOpor(z, 3) = "2") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "0" Then
                                End If
                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        If (param1 > Gold) Then
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) + Math.PI
                                        Else
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                        End If
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        If (param1 > Gold) Then
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                        Else
                                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) + Math.PI
                                        End If
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If
                                    pr = 1
                                End If

                                If ras(0) = "2" Then
                                End If
                                If ras(0) = "4" Then
                                End If
                                If ras(0) = "5" Then
                                End If
                                ' Code 8 uses the mean itself when param1 > Gold and the mean
                                ' turned by π otherwise: Gold 90° and param1 30° give 60 − 180 =
                                ' −120°.
                                If ras(0) = "8" Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - Math.PI
                                    End If
                                    pr = 1
                                End If
                                ' Code 9 applies only while NOVIYBlock is 1; otherwise pr stays 0
                                ' and the default is used. It also needs a numeric parameter after
                                ' the *, and CDbl throws on anything else, which the surrounding
                                ' Catch absorbs.
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    ' borderx is half the column 11 parameter, scaled by 1/1000:
                                    ' "9*1000" gives 0.5.
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        ' Column 4 is a ^-separated list. The entry at the index
                                        ' held in column 14 is used, or the first entry when that
                                        ' index is past the end. Only the part before the first *
                                        ' is read, scaled by 1/1000, and both branches of each
                                        ' Length test read that same part. If anything here
                                        ' throws, rad keeps its starting value of 0.
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' angl is the angle whose sine is borderx/rad, so rad must be
                                    ' at least borderx, or Math.Asin returns NaN. With borderx 0.5
                                    ' and an entry of "2000" (rad 2), angl is asin(0.25) ≈ 0.2527
                                    ' rad, about 14.48°.
                                    angl = (Math.Asin((borderx / rad)))
                                    If (param1 > Gold) Then
                                        ' Both branches turn the perpendicular back by angl: Gold
                                        ' 30°, param1 90° and angl 14.48° give 60 + 90 − 14.48 =
                                        ' 135.52°.
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - angl
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - angl
                                    End If
                                    ' Property 26 receives twice angl, ≈ 0.5054 rad in the example
                                    ' above.
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                            End If
                            If ras.Length = 1 Then

                                ' The single-part codes 10 and 3 give the same results as in type
                                ' 1.
                                If ras(0) = "10" Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If

                                If ras(0) = "3" Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    End If

                                    pr = 1
                                End If

                            End If


                        End If
                    Catch ex As Exception

                    End Try
                    ' The type 2 default is identical to the type 1 default.
                    If pr = 0 Then
                        If (param1 > Gold) Then
                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                        Else
                            vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                        End If
                    End If
                End If
                ' Type 3 has no code 1. It keeps codes 5, 8 and 9, adds codes 7 and 6, and its
                ' default depends on Ugol15.
                If (MassivOpor(z, 3) = "3") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "5" Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "7" Then
                                    If (param1 > Gold) Then
                                        ' Code 7 subtracts ras(1) degrees from the perpendicular,
                                        ' because π/(180/ras(1)) equals ras(1)·π/180. So "7*15"
                                        ' subtracts π/12 ≈ 0.2618 rad. A parameter of 0 makes
                                        ' 180/0 infinite in Double division, so nothing is
                                        ' subtracted.
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - (Math.PI / (180 / ras(1)))
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - (Math.PI / (180 / ras(1)))
                                    End If
                                    pr = 1
                                End If
                                ' Code 9 works exactly as in type 2.
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    angl = (Math.Asin((borderx / rad)))
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - angl
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - angl
                                    End If
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                                ' Code 8 works exactly as in type 2.
                                If ras(0) = "8" Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold
                                    Else
                                        vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - Math.PI
                                    End If
                                    pr = 1
                                End If
                            End If
                            If ras.Length = 1 Then
                                ' Code 6, with NOVIYBlock 1, sets property 28 to param1 and
                                ' property 26 to π + Gold − param1. For Gold 30° and param1 90°,
                                ' that is 180 − 60 = 120°, about 2.094 rad.
                                If ras(0) = "6" And NOVIYBlock = 1 Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    vardynamicblockpropertiesBl(26).value = Math.PI + Gold - param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    If pr = 0 Then
                        ' With Ugol15 = 1, the default is the perpendicular minus UgolGr degrees,
                        ' using the same degree conversion as code 7: UgolGr 15 subtracts π/12.
                        If Ugol15 = 1 Then
                            If (param1 > Gold) Then
                                vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - (Math.PI / (180 / UgolGr))
                            Else
                                vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - (Math.PI / (180 / UgolGr))
                            End If
                        Else
                            ' Otherwise the result depends on which half, 0–180 or 180–360
                            ' degrees, each angle lies in, on whether param1 > Gold, and on
                            ' whether param2 is at least lold. The four tests are separate Ifs
                            ' that overlap when an angle is exactly 180°, and then the later
                            ' assignment wins.
                            Try
                                If ((Gold / Math.PI * 180) <= 180 And (param1 / Math.PI * 180) <= 180) Then
                                    If (param1 > Gold) Then
                                        ' Both angles in the lower half with param1 > Gold gives
                                        ' param1 when param2 ≥ lold, else Gold + 90°. For example,
                                        ' Gold 30°, param1 90° and param2 < lold give 120°.
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1
                                        Else
                                            vardynamicblockpropertiesBl(28).value = (Math.PI / 2) + Gold
                                        End If

                                    Else
                                        ' With param1 ≤ Gold, the result is param1 − 90° when
                                        ' param2 ≥ lold, else Gold + 180°: Gold 90° gives 270°.
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1 - (Math.PI / 2)
                                        Else
                                            vardynamicblockpropertiesBl(28).value = Gold + Math.PI
                                        End If
                                    End If
                                End If
                                ' Both angles in the upper half follow the same rules, except that
                                ' the last fallback subtracts π. So Gold 300° gives 120° rather
                                ' than 480°.
                                If ((Gold / Math.PI * 180) >= 180 And (param1 / Math.PI * 180) >= 180) Then
                                    If (param1 > Gold) Then
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1
                                        Else
                                            vardynamicblockpropertiesBl(28).value = Gold + (Math.PI / 2)
                                        End If

                                    Else
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1 - (Math.PI / 2)
                                        Else
                                            vardynamicblockpropertiesBl(28).value = Gold - Math.PI
                                        End If
                                    End If
                                End If
                                ' Gold in the upper half and param1 in the lower half: param1 −
                                ' 90° when param2 ≥ lold, else Gold − 180°.
                                If ((Gold / Math.PI * 180) >= 180 And (param1 / Math.PI * 180) <= 180) Then
                                    If (param1 > Gold) Then
                                        vardynamicblockpropertiesBl(28).value = param1
                                    Else
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1 - (Math.PI / 2)
                                        Else
                                            vardynamicblockpropertiesBl(28).value = Gold - Math.PI
                                        End If
                                    End If
                                End If
                                ' Gold in the lower half and param1 in the upper half: a larger
                                ' param1 follows the param2/lold rule above, and otherwise the
                                ' result is Gold + 180°.
                                If ((Gold / Math.PI * 180) <= 180 And (param1 / Math.PI * 180) >= 180) Then
                                    If (param1 > Gold) Then
                                        If (param2 >= lold) Then
                                            vardynamicblockpropertiesBl(28).value = param1
                                        Else
                                            vardynamicblockpropertiesBl(28).value = Gold + (Math.PI / 2)
                                        End If

                                    Else
                                        vardynamicblockpropertiesBl(28).value = Gold + Math.PI
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                End If
            End If
            ' The second case is Gold above 180° with param1 below 90°, or Gold above 270° with
            ' param1 in 90..180°, each with a raw difference over 180°. The turn then runs upward
            ' from Gold through 0°, e.g. Gold 350° and param1 10°, and param1 < Gold always holds
            ' here.
            If ((Gold / Math.PI * 180) > 180 And (param1 / Math.PI * 180) < 90 And (Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) > 180)) Or ((Gold / Math.PI * 180) > 270 And (param1 / Math.PI * 180) >= 90 And (param1 / Math.PI * 180) < 180 And (Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) > 180)) Then

                ' 6.283185307179586 is 2π, so the turn is measured as 2π + param1 − Gold: 360 + 10
                ' − 350 = 20°. It is checked against column 5 with the same slack as in the first
                ' case.
                If ((Math.Abs((6.283185307179586 + param1) - Gold) / Math.PI * 180) - 0.000001) > CDbl(MassivOpor(z, 5)) Then 'Угол поворота в блоке больше допустимого
                    VIHD = "Угол поворота превышает допустимый угол для " & MassivOpor(z, 0) & "!" & vbCrLf & "(допустимый угол-" & MassivOpor(z, 5) & " гр.)"
                    Exit Sub
                End If

                Try
                    If ComboBox21.SelectedIndex = 1 Or ComboBox21.SelectedIndex = 2 Then
                        ' Here the mean lies π away from the direction halfway along the 20° turn
                        ' (350° and 10° give 180° instead of 0°). Index 1 adds π to the first
                        ' case's param1 < Gold formula, giving 180 + 90 = 270°, which is 0° minus
                        ' 90° as in the first case.
                        If ComboBox21.SelectedIndex = 1 Then
                            UGOLUO = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) + Math.PI
                        End If
                        ' Index 2 gives the mean minus 90°, 90° in the example, which is 0° plus
                        ' 90°.
                        If ComboBox21.SelectedIndex = 2 Then
                            UGOLUO = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Each code here uses the first case's formula for param1 < Gold, since this case
                ' fixes that order. The exception is code 1 with ComboBox8 index 0 or 1, which
                ' adds π in the same way as UGOLUO above.
                If (MassivOpor(z, 3) = "1") Or (MassivOpor(z, 3) > 3) Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "0" Then
                                End If
                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        ' For Gold 350° and param1 10°, index 0 gives 180 − 90 +
                                        ' 180 = 270°, and index 1 gives 90°.
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5) + Math.PI
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5)
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If

                                    pr = 1
                                End If

                                If ras(0) = "5" Then
                                    ' Code 5 and the default give the mean minus 90°, which is 90°
                                    ' in the example. Code 3 gives the mean plus 90°, which is
                                    ' 270°.
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "4" Then
                                End If
                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "3" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "10" Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If pr = 0 Then
                        ' Without a matching code, property 28 is the mean minus 90°.
                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5)
                    End If
                End If
                ' In type 2 here, code 8 is the mean minus π (0° in the example), and code 9
                ' subtracts angl from the mean minus 90°.
                If (MassivOpor(z, 3) = "2") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5) + Math.PI
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5)
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "8" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - Math.PI
                                    pr = 1
                                End If
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' angl and property 26 follow the same asin rule as in the
                                    ' first case. The result is 90° − angl for Gold 350° and
                                    ' param1 10°.
                                    angl = (Math.Asin((borderx / rad)))
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - angl
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "3" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "10" Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If pr = 0 Then
                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5)
                    End If
                End If
                ' Type 3 in this case offers codes 5, 7, 9, 8 and 6 with this case's formulas for
                ' param1 < Gold.
                If (MassivOpor(z, 3) = "3") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")
                            If ras.Length = 2 Then
                                If ras(0) = "5" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "7" Then
                                    ' Code 7 here gives the mean minus 90° minus ras(1) degrees:
                                    ' "7*15" with Gold 350° and param1 10° gives 75°.
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - (Math.PI / (180 / ras(1)))
                                    pr = 1
                                End If
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    angl = (Math.Asin((borderx / rad)))
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - angl
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                                If ras(0) = "8" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - Math.PI
                                    pr = 1
                                End If
                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "6" And NOVIYBlock = 1 Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    ' As in the first case, property 26 is π + Gold − param1. Here
                                    ' that is 180 + 340 = 520°, since Gold − param1 is not reduced
                                    ' by 2π.
                                    vardynamicblockpropertiesBl(26).value = Math.PI + Gold - param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' The default is the mean − 90° − UgolGr degrees when Ugol15 = 1. Otherwise it
                    ' is param1 when param2 ≥ lold, else Gold + 90°, which gives 440° for Gold
                    ' 350° because it is not reduced.
                    If pr = 0 Then
                        Try
                            If Ugol15 = 1 Then
                                vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5) - (Math.PI / (180 / UgolGr))
                            Else
                                If (param2 >= lold) Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                Else
                                    vardynamicblockpropertiesBl(28).value = Gold + (Math.PI / 2)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If
            End If
            ' The third case mirrors the second: Gold below 180° with param1 above 270°, or Gold
            ' up to 90° with param1 in 180..270°, each with a raw difference over 180°. The turn
            ' then runs downward from Gold through 0°, e.g. Gold 10° and param1 350°, and param1 >
            ' Gold always holds here.
            If ((Gold / Math.PI * 180) < 180 And (param1 / Math.PI * 180) > 270 And (Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) > 180)) Or ((Gold / Math.PI * 180) <= 90 And (param1 / Math.PI * 180) <= 270 And (param1 / Math.PI * 180) > 180 And (Math.Abs(((Gold / Math.PI * 180) - (param1 / Math.PI * 180))) > 180)) Then
                ' The turn is measured as 2π − param1 + Gold: 360 − 350 + 10 = 20°.
                If ((Math.Abs((6.283185307179586 - param1) + Gold) / Math.PI * 180) - 0.000001) > CDbl(MassivOpor(z, 5)) Then
                    VIHD = "Угол поворота превышает допустимый угол для " & MassivOpor(z, 0) & "!" & vbCrLf & "(допустимый угол-" & MassivOpor(z, 5) & " гр.)"
                    Exit Sub
                End If

                Try
                    If ComboBox21.SelectedIndex = 1 Or ComboBox21.SelectedIndex = 2 Then
                        ' The mean is again 180° for 10° and 350°, π away from the halfway
                        ' direction 0°. Index 1 gives 180 + 90 = 270°, i.e. 0° minus 90°.
                        If ComboBox21.SelectedIndex = 1 Then
                            UGOLUO = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                        End If
                        ' Index 2 adds a further π: 450°, equal to 90° modulo 2π.
                        If ComboBox21.SelectedIndex = 2 Then
                            UGOLUO = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) + Math.PI
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Each code here uses the first case's formula for param1 > Gold, apart from code
                ' 1 with ComboBox8 index 0 or 1, which adds π in the same way as UGOLUO.
                If (MassivOpor(z, 3) = "1") Or (MassivOpor(z, 3) > 3) Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then
                                If ras(0) = "0" Then
                                End If
                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        ' For Gold 10° and param1 350°, index 0 gives 180 + 90 =
                                        ' 270°, and index 1 gives 450°, equal to 90°.
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5)
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5) + Math.PI
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "2" Then
                                End If
                                If ras(0) = "5" Then
                                    ' Code 5 and the default give the mean plus 90°, 270° in the
                                    ' example. Code 3 gives the mean minus 90°, 90°.
                                    vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "4" Then
                                End If

                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "3" Then
                                    vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold - (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "10" Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If pr = 0 Then
                        ' Without a matching code, property 28 is the mean plus 90°.
                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5)
                    End If
                End If
                ' In type 2 here, code 8 is the mean itself (180° in the example), and code 9
                ' subtracts angl from the mean plus 90°.
                If (MassivOpor(z, 3) = "2") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")

                            If ras.Length = 2 Then

                                If ras(0) = "1" Then
                                    If ComboBox8.SelectedIndex = 0 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5)
                                    End If
                                    If ComboBox8.SelectedIndex = 1 Then
                                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5) + Math.PI
                                    End If
                                    If ComboBox8.SelectedIndex = 2 Then
                                        Try
                                            Dim teck(2) As Double
                                            teck = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")
                                            vardynamicblockpropertiesBl(28).value = Activdoc.Utility.AngleFromXAxis(T2, teck)
                                        Catch ex As Exception
                                            vardynamicblockpropertiesBl(28).value = (param1 + 4.71238898038469)
                                        End Try
                                    End If
                                    pr = 1
                                End If
                                If ras(0) = "8" Then
                                    vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold
                                    pr = 1
                                End If
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' angl and property 26 follow the same asin rule as before,
                                    ' giving 270° − angl in the example.
                                    angl = (Math.Asin((borderx / rad)))
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - angl
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                            End If

                            If ras.Length = 1 Then
                                If ras(0) = "3" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold - (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "10" Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If pr = 0 Then
                        vardynamicblockpropertiesBl(28).value = ((param1 - Gold) / 2) + Gold + (Math.PI * 0.5)
                    End If
                End If
                ' Type 3 in this case offers codes 5, 7, 9, 8 and 6 with this case's formulas for
                ' param1 > Gold.
                If (MassivOpor(z, 3) = "3") Then
                    Dim pr As Integer = 0
                    Try
                        If MassivOpor(z, 11) <> "" Then
                            Dim ras() As String = MassivOpor(z, 11).Split("*")
                            If ras.Length = 2 Then
                                If ras(0) = "5" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5)
                                    pr = 1
                                End If
                                If ras(0) = "7" Then
                                    ' Code 7 gives the mean plus 90° minus ras(1) degrees: "7*15"
                                    ' gives 255° for Gold 10° and param1 350°.
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - (Math.PI / (180 / ras(1)))
                                    pr = 1
                                End If
                                If ras(0) = "9" And NOVIYBlock = 1 Then
                                    Dim borderx As Double = CDbl(ras(1)) / 2000
                                    Dim angl As Double = 0
                                    Dim rad As Double = 0
                                    Try
                                        Dim maszn() As String = MassivOpor(z, 4).Split("^")
                                        If (maszn.Length - 1) >= CInt(MassivOpor(z, 14)) Then
                                            Dim maszn2() As String = maszn(MassivOpor(z, 14)).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        Else
                                            Dim maszn2() As String = maszn(0).Split("*")
                                            If maszn2.Length = 1 Then
                                                rad = CDbl(maszn2(0)) / 1000
                                            Else
                                                rad = CDbl(maszn2(0)) / 1000
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    angl = (Math.Asin((borderx / rad)))
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - angl
                                    vardynamicblockpropertiesBl(26).value = angl * 2
                                    pr = 1
                                End If
                                If ras(0) = "8" Then
                                    vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold
                                    pr = 1
                                End If
                            End If
                            If ras.Length = 1 Then
                                If ras(0) = "6" And NOVIYBlock = 1 Then
                                    vardynamicblockpropertiesBl(28).value = param1
                                    ' Property 26 becomes π + Gold − param1, i.e. 180 + 10 − 350 =
                                    ' −160° here, since the raw difference is used.
                                    vardynamicblockpropertiesBl(26).value = Math.PI + Gold - param1
                                    pr = 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' The default is the mean + 90° − UgolGr degrees when Ugol15 = 1. Otherwise it
                    ' is param1 − 90° when param2 ≥ lold (260° in the example), else Gold + 180°
                    ' (190°).
                    If pr = 0 Then
                        Try
                            If Ugol15 = 1 Then
                                vardynamicblockpropertiesBl(28).value = (param1 - Gold) / 2 + Gold + (Math.PI * 0.5) - (Math.PI / (180 / UgolGr))
                            Else
                                If (param2 >= lold) Then
                                    vardynamicblockpropertiesBl(28).value = param1 - (Math.PI / 2)
                                Else
                                    vardynamicblockpropertiesBl(28).value = Gold + Math.PI
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
