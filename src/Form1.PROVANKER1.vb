' Steps along a polyline of typed vertices and checks whether a spacing LAnker can be laid out
' along it; when it cannot, the method raises kol1 and shrinks LAnker. PROVANKER1 reads x,y,z
' triplets from MASSIV starting at index ii and each vertex's type code from masopor. It walks
' each segment placing intermediate points, and qq carries leftover length from one segment into
' the next. Span limits come from the shared DLINAPROLET table scaled by MASHTAB, chosen by the
' pair of end types. The shared VIDOP1/VIDOP2 fields are rewritten as it goes, and the caller sees
' the outcome through the ByRef LAnker and kol1.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' l is the length still to lay out and is passed ByVal, so the reductions below stay local.
    ''' LAnker and kol1 are changed only on the paths that end in Exit Sub.
    ''' </summary>
    Sub PROVANKER1(ByRef LAnker As Double, ByRef kol1 As Integer, ByVal MASSIV As Object, ByVal ii As Integer, ByVal l As Double, ByVal masopor As Object)
        ' Any exception ends the method silently through the outer Catch, leaving LAnker, kol1 and
        ' VIDOP1/VIDOP2 as they were at that moment. This includes an index past the end of MASSIV
        ' or masopor, and CInt overflowing on a division by a zero span.
        Try
            Dim arrTochka(2) As Double, arrTochka1(2) As Double, arrVert(2) As Double, arrVert1(2) As Double
            Dim qq As Double = 0
            ' kol2 counts the points still to place across segments, so kol1 itself stays
            ' untouched unless it is deliberately incremented.
            Dim kol2 As Integer = kol1
            ' Rounded to a whole number when assigned, e.g. 1234.6 becomes 1235. Both branches
            ' recompute LAnker from this, not from the reduced l.
            Dim vsego As Integer = l
            ' j advances by one triplet per step, so j/3 is the vertex index into masopor when ii
            ' is a multiple of 3.
            For j = ii To MASSIV.Length - 1 Step 3
                ' The last vertex has no following vertex, so no segment starts there.
                If j <> MASSIV.Length - 3 Then
                    arrVert(0) = MASSIV(j)
                    arrVert(1) = MASSIV(j + 1)
                    arrVert(2) = 0
                    arrVert1(0) = MASSIV(j + 3)
                    arrVert1(1) = MASSIV(j + 4)
                    arrVert1(2) = 0
                    ' The type codes of the segment's two ends are stored in the shared fields
                    ' before any branch below rewrites them.
                    VIDOP1 = masopor((j) / 3)
                    VIDOP2 = masopor((j) / 3 + 1)
                    ' Segments are processed only while the remaining length plus the carried
                    ' piece exceeds the DLINAPROLET(12) limit; otherwise this segment is passed
                    ' over.
                    If DLINAPROLET(12) * MASHTAB < l + qq Then
                        Dim vstavka2, vstavka5 As Double
                        ' Plain 2D Euclidean length of the segment. The z values are forced to
                        ' zero above, so height is ignored.
                        vstavka2 = Sqrt((arrVert(0) - arrVert1(0)) * (arrVert(0) - arrVert1(0)) + (arrVert(1) - arrVert1(1)) * (arrVert(1) - arrVert1(1)))
                        vstavka5 = Sqrt((arrVert(0) - arrVert1(0)) * (arrVert(0) - arrVert1(0)) + (arrVert(1) - arrVert1(1)) * (arrVert(1) - arrVert1(1)))
                        ' Ends of type 0 or 1 subdivide this one segment and then continue to the
                        ' next; any other end type goes to the Else branch, which stops the whole
                        ' walk.
                        If masopor((j) / 3 + 1) = 1 Or masopor((j) / 3 + 1) = 0 Then
                            ' A segment shorter than the spacing still owed is absorbed whole and
                            ' added to the carry qq.
                            If vstavka2 + qq < LAnker Then
                                l -= vstavka2
                                qq += vstavka2
                            Else
                                Dim vstavka3 As Double
                                ' l drops by the whole segment first, so l holds only the length
                                ' beyond this segment.
                                l -= vstavka2
                                vstavka3 = 0
                                For i As Integer = 0 To kol2 - 1
                                    ' The first point gets type 3 at its far end, later points get
                                    ' type 3 at their near end, and the final point takes the next
                                    ' vertex's type.
                                    If i = 0 Then
                                        VIDOP2 = 3
                                    Else
                                        VIDOP1 = 3
                                        If i = kol1 - 1 Then
                                            VIDOP2 = masopor((j) / 3 + 1)
                                        Else
                                            VIDOP2 = 3
                                        End If
                                    End If
                                    ' With no carry, the first point is measured from the segment
                                    ' start.
                                    If qq = 0 Then 'без покатушки
                                        Dim qwerty As Double = 0
                                        Try
                                            Dim i1 As Integer
                                            Dim i2 As Integer
                                            i1 = 3
                                            i2 = masopor((j) / 3 + 1)
                                            ' Unordered pairs of type codes 0 to 3 map to the ten
                                            ' DLINAPROLET entries, so (0,3) and (3,0) give the
                                            ' same span. If no pair matches or the lookup throws,
                                            ' qwerty stays 0.
                                            If i1 = 0 And i2 = 0 Then qwerty = DLINAPROLET(0) * MASHTAB
                                            If i1 = 1 And i2 = 1 Then qwerty = DLINAPROLET(1) * MASHTAB
                                            If i1 = 2 And i2 = 2 Then qwerty = DLINAPROLET(3) * MASHTAB
                                            If i1 = 3 And i2 = 3 Then qwerty = DLINAPROLET(2) * MASHTAB

                                            If (i1 = 0 And i2 = 1) Or (i1 = 1 And i2 = 0) Then qwerty = DLINAPROLET(4) * MASHTAB
                                            If (i1 = 0 And i2 = 2) Or (i1 = 2 And i2 = 0) Then qwerty = DLINAPROLET(6) * MASHTAB
                                            If (i1 = 0 And i2 = 3) Or (i1 = 3 And i2 = 0) Then qwerty = DLINAPROLET(5) * MASHTAB

                                            If (i1 = 1 And i2 = 2) Or (i1 = 2 And i2 = 1) Then qwerty = DLINAPROLET(8) * MASHTAB
                                            If (i1 = 1 And i2 = 3) Or (i1 = 3 And i2 = 1) Then qwerty = DLINAPROLET(7) * MASHTAB

                                            If (i1 = 2 And i2 = 3) Or (i1 = 3 And i2 = 2) Then qwerty = DLINAPROLET(9) * MASHTAB
                                        Catch ex As Exception
                                        End Try


                                        ' If a full LAnker step still leaves more than one span
                                        ' before the vertex, a point is placed LAnker along the
                                        ' remaining piece.
                                        If vstavka2 - LAnker > qwerty Then
                                            arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * LAnker / vstavka2
                                            arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * LAnker / vstavka2
                                            vstavka2 -= LAnker
                                        Else
                                            Dim vstavka44 As Integer
                                            ' Ceiling of vstavka2/qwerty. For example, 250/100 =
                                            ' 2.5 truncates to 2, the fraction bumps it to 3, and
                                            ' qwerty becomes 83.33, so the point lands 166.67 from
                                            ' the start and 83.33 remains.
                                            vstavka44 = CInt(Math.Truncate(vstavka2 / qwerty))
                                            If Math.Truncate(vstavka2 / qwerty) <> vstavka2 / qwerty Then
                                                vstavka44 += 1
                                            End If
                                            qwerty = vstavka2 / vstavka44
                                            arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * (vstavka2 - qwerty) / vstavka2
                                            arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * (vstavka2 - qwerty) / vstavka2
                                            vstavka2 = qwerty
                                        End If
                                    Else   '''кусок провода осталось отпустить больше чем пролет провода копией 

                                        ' With a carry, only LAnker - qq of this segment is needed
                                        ' to complete the spacing begun on the previous segment.
                                        Dim qwerty As Double = 0
                                        Try
                                            Dim i1 As Integer
                                            Dim i2 As Integer
                                            ' Here the span is looked up between the segment's
                                            ' start type and 3, the mirror of the qq = 0 lookup.
                                            i1 = masopor((j) / 3)
                                            i2 = 3
                                            If i1 = 0 And i2 = 0 Then qwerty = DLINAPROLET(0) * MASHTAB
                                            If i1 = 1 And i2 = 1 Then qwerty = DLINAPROLET(1) * MASHTAB
                                            If i1 = 2 And i2 = 2 Then qwerty = DLINAPROLET(3) * MASHTAB
                                            If i1 = 3 And i2 = 3 Then qwerty = DLINAPROLET(2) * MASHTAB

                                            If (i1 = 0 And i2 = 1) Or (i1 = 1 And i2 = 0) Then qwerty = DLINAPROLET(4) * MASHTAB
                                            If (i1 = 0 And i2 = 2) Or (i1 = 2 And i2 = 0) Then qwerty = DLINAPROLET(6) * MASHTAB
                                            If (i1 = 0 And i2 = 3) Or (i1 = 3 And i2 = 0) Then qwerty = DLINAPROLET(5) * MASHTAB

                                            If (i1 = 1 And i2 = 2) Or (i1 = 2 And i2 = 1) Then qwerty = DLINAPROLET(8) * MASHTAB
                                            If (i1 = 1 And i2 = 3) Or (i1 = 3 And i2 = 1) Then qwerty = DLINAPROLET(7) * MASHTAB

                                            If (i1 = 2 And i2 = 3) Or (i1 = 3 And i2 = 2) Then qwerty = DLINAPROLET(9) * MASHTAB

                                        Catch ex As Exception
                                        End Try

                                        If LAnker - qq > qwerty Then

                                            ' The fraction uses the current remaining length
                                            ' vstavka2 measured from the moved start arrVert, so
                                            ' the point lies exactly LAnker - qq further along.
                                            arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * (LAnker - qq) / vstavka2
                                            arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * (LAnker - qq) / vstavka2
                                            vstavka2 -= LAnker - qq
                                            qq = 0
                                        Else
                                            Dim vstavka44 As Integer
                                            ' Same ceiling split as above, but the point is placed
                                            ' one equal part from the start instead of one part
                                            ' before the end.
                                            vstavka44 = CInt(Math.Truncate(vstavka2 / qwerty))
                                            If Math.Truncate(vstavka2 / qwerty) <> vstavka2 / qwerty Then
                                                vstavka44 += 1
                                            End If
                                            qwerty = vstavka2 / vstavka44

                                            arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * qwerty / vstavka2
                                            arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * qwerty / vstavka2
                                            ' If a span plus the carried piece would exceed the
                                            ' DLINAPROLET(12) limit, one more point is added and
                                            ' the spacing is recomputed from the rounded total.
                                            ' For example, vsego 1000 with kol1 going from 3 to 4
                                            ' gives LAnker 250.
                                            If qwerty + qq > DLINAPROLET(12) * MASHTAB Then
                                                kol1 += 1
                                                LAnker = vsego / kol1
                                                Exit Sub
                                            Else
                                                vstavka2 -= qwerty
                                            End If
                                            qq = 0
                                        End If
                                    End If
                                    arrTochka(2) = 0
                                    ' Each new point becomes the start of the next step, so the
                                    ' interpolations above always measure from the last placed
                                    ' point.
                                    arrVert(0) = arrTochka(0)
                                    arrVert(1) = arrTochka(1)
                                    arrVert(2) = 0
                                    ' When less than one spacing is left, the loop stops early and
                                    ' the leftover length becomes the carry qq for the next
                                    ' segment.
                                    If vstavka2 < LAnker Then
                                        VIDOP1 = 3
                                        VIDOP2 = masopor((j) / 3 + 1)
                                        arrTochka(0) = MASSIV(j + 3)
                                        arrTochka(1) = MASSIV(j + 4)
                                        arrTochka(2) = 0
                                        ' Points placed on this segment (i + 1) are deducted, so
                                        ' the next segment places only the remainder.
                                        kol2 -= i + 1
                                        qq = vstavka2
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            ' For end types other than 0 and 1, all remaining kol2 points are
                            ' placed on this segment, after which the outer loop ends.
                            Dim vstavka3 As Double = 0
                            For i As Integer = 0 To kol2 - 1
                                If i = 0 Then
                                    VIDOP2 = 3
                                Else
                                    VIDOP1 = 3
                                    If i = kol2 - 1 Then
                                        VIDOP2 = masopor((j) / 3 + 1)
                                    Else
                                        VIDOP2 = 3
                                    End If
                                End If
                                If qq = 0 Then
                                    ' In this branch, positions are fractions of l, the remaining
                                    ' total, rather than of the segment length. vstavka3 subtracts
                                    ' any overshoot left by the previous equal split.
                                    arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * (LAnker - vstavka3) / l
                                    arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * (LAnker - vstavka3) / l
                                    l -= LAnker - vstavka3
                                    vstavka3 = 0
                                Else
                                    ' The span is looked up from the current VIDOP1/VIDOP2, which
                                    ' depend on i as set at the top of this loop.
                                    Dim qwerty As Double = 0
                                    Try
                                        If VIDOP1 = 0 And VIDOP2 = 0 Then qwerty = DLINAPROLET(0) * MASHTAB
                                        If VIDOP1 = 1 And VIDOP2 = 1 Then qwerty = DLINAPROLET(1) * MASHTAB
                                        If VIDOP1 = 2 And VIDOP2 = 2 Then qwerty = DLINAPROLET(3) * MASHTAB
                                        If VIDOP1 = 3 And VIDOP2 = 3 Then qwerty = DLINAPROLET(2) * MASHTAB

                                        If (VIDOP1 = 0 And VIDOP2 = 1) Or (VIDOP1 = 1 And VIDOP2 = 0) Then qwerty = DLINAPROLET(4) * MASHTAB
                                        If (VIDOP1 = 0 And VIDOP2 = 2) Or (VIDOP1 = 2 And VIDOP2 = 0) Then qwerty = DLINAPROLET(6) * MASHTAB
                                        If (VIDOP1 = 0 And VIDOP2 = 3) Or (VIDOP1 = 3 And VIDOP2 = 0) Then qwerty = DLINAPROLET(5) * MASHTAB

                                        If (VIDOP1 = 1 And VIDOP2 = 2) Or (VIDOP1 = 2 And VIDOP2 = 1) Then qwerty = DLINAPROLET(8) * MASHTAB
                                        If (VIDOP1 = 1 And VIDOP2 = 3) Or (VIDOP1 = 3 And VIDOP2 = 1) Then qwerty = DLINAPROLET(7) * MASHTAB

                                        If (VIDOP1 = 2 And VIDOP2 = 3) Or (VIDOP1 = 3 And VIDOP2 = 2) Then qwerty = DLINAPROLET(9) * MASHTAB

                                    Catch ex As Exception
                                    End Try
                                    If LAnker - qq > qwerty Then
                                        ' On the last point, the segment length plus the carry is
                                        ' checked against the limit before placing it. Exceeding
                                        ' the limit adds a point and recomputes LAnker, as above.
                                        If i = kol2 - 1 Then
                                            If vstavka2 + qq > DLINAPROLET(12) * MASHTAB Then
                                                kol1 += 1
                                                LAnker = vsego / kol1
                                                Exit Sub
                                            End If
                                        End If
                                        arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * (LAnker - qq) / l
                                        arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * (LAnker - qq) / l
                                        l -= LAnker - qq
                                        qq = 0
                                    Else
                                        Dim vstavka44 As Integer
                                        vstavka44 = CInt(Math.Truncate(vstavka2 / qwerty))
                                        If Math.Truncate(vstavka2 / qwerty) <> vstavka2 / qwerty Then
                                            vstavka44 += 1
                                        End If
                                        ' Ceiling split of the segment length into equal parts no
                                        ' longer than the looked-up span.
                                        qwerty = vstavka2 / vstavka44

                                        arrTochka(0) = arrVert(0) + (arrVert1(0) - arrVert(0)) * qwerty / l
                                        arrTochka(1) = arrVert(1) + (arrVert1(1) - arrVert(1)) * qwerty / l
                                        If qwerty + qq > DLINAPROLET(12) * MASHTAB Then
                                            kol1 += 1
                                            LAnker = vsego / kol1
                                            Exit Sub
                                        Else
                                            l -= qwerty
                                        End If
                                        ' The amount by which this equal part overshoots LAnker -
                                        ' qq is carried so the next qq = 0 step places its point
                                        ' that much earlier.
                                        vstavka3 = qwerty - (LAnker - qq)
                                        qq = 0
                                    End If
                                End If
                                arrTochka(2) = 0
                                arrVert(0) = arrTochka(0)
                                arrVert(1) = arrTochka(1)
                                arrVert(2) = 0
                            Next
                            ' The walk ends after a segment whose far end has a type other than 0
                            ' or 1, so later segments are not examined.
                            Exit For

                        End If

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
