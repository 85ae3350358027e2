' Places one support block in an open CAD drawing for the segment from the previous point T2 to
' the newly picked point T1, and chains successive calls through shared form state. It finds the
' segment's angle and length, then either inserts a first block (when UGOL is 1000), copies the
' previous block when angle, length and support name repeat, copies a remembered block, or inserts
' a fresh one. It sets rotation property 28, attributes and the support type, and writes the new
' block's handle into the previous block's XML record. It then advances T2, Gold, starBlock, UGOL,
' RIS, param199 and param299 for the next call. Most steps swallow their own errors so that one
' failure does not stop the drawing.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' T2, Gold, opora and starBlock are ByRef because the method overwrites them at the end (T2
    ''' becomes T1, Gold becomes the new angle, starBlock the new block), so the caller's next call
    ''' starts from the block just drawn.
    ''' </summary>
    Public Sub RISOVANIEpol2023(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String,
                           ByRef starBlock As Object, ByRef T1() As Double, ByRef OPORI As Object, ByRef kolOPORI As Integer)


        Dim bih As Double
        Dim blockAP As Object = Nothing
        Dim myattrAP As Object = Nothing
        Dim myxx As Object = Nothing
        Dim myTEE() As Double = {0, 0, 0}
        Dim myTNN() As Double = {0, 0, 0}
        ' Settings string split on "^"; elements 21, 9 and the one at index DISTANCE are tested
        ' against "1" as on/off flags further down, so the string must contain at least 22 parts.
        Dim NN87() As String = nastrBLOCK2023.Split("^")


        ' Keeps the requested support name at form level before the ByRef opora may be cleared at
        ' the end of the call.
        starOpora = opora

        Dim svisPvzAP As Double

        Dim udly As Double

        svisPvzAP = 0


        Try

            ' Only when a previous block exists (UGOL is not the first-call marker 1000) is its
            ' first dynamic property read into svisPvzAP; on any failure svisPvzAP stays 0 and is
            ' later passed to POVOROT2023.
            If Not UGOL = 1000 Then
                Dim objs
                objs = starBlock.GetDynamicBlockProperties

                svisPvzAP = objs(0).value

            End If

        Catch ex As Exception

        End Try

        Try
            ' Guarantees a numeric support number so the later CInt increments cannot fail on an
            ' empty box.
            If НомОпоры.Text = "" Then
                НомОпоры.Text = "1"
            End If
        Catch ex As Exception

        End Try


        Try


            myTEE(0) = T1(0)
            myTEE(1) = T1(1)


            ' Planar distance between the two points less a 0.0001 margin, e.g. (0,0) to (3,4)
            ' gives 4.9999; the Abs calls do not change the result because each difference is
            ' squared.
            udly = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001


            Dim x3 As Double = 0
            Dim y3 As Double = 0

            Dim xu3 As Double = 0
            Dim yu3 As Double = 0

            Dim uA As Double = 0



            ' Segment direction from T2 toward T1 in radians. Under NanoCAD a temporary line is
            ' added to model space only to read its Angle and is then deleted. If that fails, uA
            ' stays 0.
            If progIDstr = "NanoCAD.Application" Then

                Try
                    Dim obnn = Activdoc.ModelSpace
                    Dim lineAP = obnn.AddLine(T2, T1)
                    uA = lineAP.Angle
                    lineAP.delete
                Catch ex As Exception

                End Try


            Else
                ' Other hosts get the same angle directly from the document Utility object,
                ' without creating an entity.
                uA = Activdoc.Utility.AngleFromXAxis(T2, T1)
            End If

            ' Publishes the segment angle at form level for other routines.
            param37 = uA

            Dim dl1 As Double
            ' Exact segment length with no margin; it becomes param299 and svisPvzAP and is
            ' compared with the previous call to detect a repeated segment.
            dl1 = Math.Sqrt((T2(0) - T1(0)) * (T2(0) - T1(0)) + (T2(1) - T1(1)) * (T2(1) - T1(1)))


            Dim vA As Integer
            vA = 0

            Try

                Try

                    ' UGOL equal to 1000 marks the first support of a run: there is no previous
                    ' angle yet, so rotations are derived from uA alone and the catalogue row is
                    ' fixed at index 3.
                    If UGOL = 1000 Then


                        vA = 3
                        ' Inserts a new block at the segment; blockAP, myxx (attributes) and
                        ' myattrAP (dynamic properties) are filled ByRef and used by every later
                        ' step.
                        VSTAVKABLock2023(Activdoc, T1, T2, blockAP, myxx, myattrAP, opora, vA)


                        KONEC(T1, T2, myattrAP)
                        POVOROTPROV(uA, myxx)

                        Try
                            ' The choice in ComboBox21 sets UGOLUO perpendicular to the segment:
                            ' index 1 adds 3π/2, index 2 adds π/2, e.g. uA = 0 gives 4.712 or
                            ' 1.571. Other indices leave UGOLUO unchanged.
                            If ComboBox21.SelectedIndex = 1 Or ComboBox21.SelectedIndex = 2 Then
                                If ComboBox21.SelectedIndex = 1 Then
                                    UGOLUO = uA + 3 * Math.PI / 2
                                End If
                                If ComboBox21.SelectedIndex = 2 Then
                                    UGOLUO = uA + Math.PI / 2
                                End If

                            End If
                        Catch ex As Exception

                        End Try

                        Try


                            ' MassivOpor column 3 holds a category ("1", "2" or "3") and column 11
                            ' a code of the form "a*b". Only a two-part code whose first part
                            ' matches a listed value turns property 28 by 90°. Otherwise nnom3
                            ' stays 0 and the rotation falls back to uA.
                            If MassivOpor(vA, 3) = "1" Then

                                Dim nnom3 As Integer = 0

                                Try

                                    If Not MassivOpor(vA, 11) = "" Then
                                        Dim nstrs = MassivOpor(vA, 11).Split("*")

                                        If nstrs.Length = 2 Then
                                            If nstrs(0) = "0" Then


                                            End If

                                            If nstrs(0) = "1" Then

                                                ' For code "1" the rotation depends on ComboBox8:
                                                ' index 0 adds 3π/2, index 1 adds π/2, and index 2
                                                ' asks the user for a point.
                                                If ComboBox8.SelectedIndex = 0 Then
                                                    myattrAP(28).value = uA + 3 * Math.PI / 2

                                                    nnom3 = 1

                                                End If

                                                If ComboBox8.SelectedIndex = 1 Then
                                                    myattrAP(28).value = uA + Math.PI / 2
                                                    nnom3 = 1
                                                End If

                                                If ComboBox8.SelectedIndex = 2 Then
                                                    Try
                                                        Dim PointG32(2) As Double

                                                        ' The user picks a point relative to T2, and the
                                                        ' angle from T2 to that point becomes the rotation.
                                                        ' If the pick throws (for example when cancelled),
                                                        ' the catch falls back to uA + 3π/2.
                                                        PointG32 = Activdoc.Utility.GetPoint(T2, "Укажите положение консоли")

                                                        myattrAP(28).value = Activdoc.Utility.AngleFromXAxis(T2, PointG32)
                                                        nnom3 = 1
                                                    Catch ex As Exception
                                                        myattrAP(28).value = uA + 3 * Math.PI / 2

                                                        nnom3 = 1
                                                    End Try


                                                End If

                                            End If

                                            If nstrs(0) = "2" Then

                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If

                                            If nstrs(0) = "5" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If

                                            If nstrs(0) = "4" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If

                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                ' No listed code matched, or parsing failed, so the block keeps
                                ' the plain segment angle.
                                If nnom3 = 0 Then
                                    myattrAP(28).value = uA

                                End If

                            End If


                            ' Category "2" turns by π/2 only for codes "4" and "8".
                            If MassivOpor(vA, 3) = "2" Then

                                Dim nnom3 As Integer = 0

                                Try

                                    If Not MassivOpor(vA, 11) = "" Then
                                        Dim nstrs = MassivOpor(vA, 11).Split("*")

                                        If nstrs.Length = 2 Then
                                            If nstrs(0) = "4" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If
                                            If nstrs(0) = "8" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If

                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                If nnom3 = 0 Then
                                    myattrAP(28).value = uA

                                End If

                            End If
                            ' Category "3" turns by π/2 only for codes "5" and "8".
                            If MassivOpor(vA, 3) = "3" Then

                                Dim nnom3 As Integer = 0

                                Try

                                    If Not MassivOpor(vA, 11) = "" Then
                                        Dim nstrs = MassivOpor(vA, 11).Split("*")

                                        If nstrs.Length = 2 Then
                                            If nstrs(0) = "5" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If

                                            If nstrs(0) = "8" Then
                                                myattrAP(28).value = uA + Math.PI / 2
                                                nnom3 = 1
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                If nnom3 = 0 Then
                                    myattrAP(28).value = uA
                                End If
                            End If

                        Catch ex As Exception

                        End Try


                        Try


                            ' For the first support the last argument is the reverse of the
                            ' segment direction, uA + π, since there is no previous segment to
                            ' bisect.
                            OTTAYZHKA(T2, uA, vA, Activdoc, uA + Math.PI)


                        Catch ex As Exception

                        End Try


                        Try

                            ZNACHKI(vA, T2, Activdoc)

                        Catch ex As Exception

                        End Try

                        ' Clears column 13 of the block table and column 23 of the support table
                        ' for row 3 so these values do not carry into the next support. IMAstar is
                        ' set to 3.
                        masBLOCK2023(vA, 13) = ""
                        MassivOpor(vA, 23) = ""

                        IMAstar = 3


                    Else

                        ' продолжение стоек

                        Dim aReper As Double = 0

                        ' aReper is 1 unless VIDOP2 is 5.
                        If Not VIDOP2 = 5 Then
                            aReper = 1
                        End If


                        ' Finds the catalogue row whose name in column 0 equals opora, scanning
                        ' rows 0 to 200. With no match vA stays 0, so row 0 is used.
                        For n0 = 0 To 200
                            If MassivOpor(n0, 0) = opora Then
                                vA = n0
                                Exit For
                            End If
                        Next


                        ' An empty support name skips block creation in this branch entirely, and
                        ' control falls through to the line-drawing check and label 88.
                        If Not opora = "" Then

                            ' Repeat detection: angle and length are compared as strings rounded
                            ' to four decimals, e.g. 1.570794 and 1.57080 both give "1.5708". The
                            ' support name must also equal the one remembered in opora99. When all
                            ' three match, the previous block is copied instead of building a new
                            ' one.
                            If Format(param199, "0.0000") = Format(uA, "0.0000") And Format(param299, "0.0000") = Format(dl1, "0.0000") And opora99 = opora Then
                                ' The copy is placed at T2 and kept hidden until it is made
                                ' visible at the end; its handle is stored in Obhandle for the
                                ' block table.
                                blockAP = starBlock.Copy
                                blockAP.Insertionpoint = T2
                                blockAP.Visible = False


                                Obhandle = blockAP.Handle


                                ' With flag 21 on, attributes 1 and 6 both receive prefix plus
                                ' current number, and VINOSKAOP updates the dynamic properties
                                ' from them.
                                If NN87(21) = "1" Then


                                    myxx = blockAP.GetAttributes
                                    myattrAP = blockAP.GetDynamicBlockProperties

                                    myxx(1).TextString = ПрефОоры.Text & НомОпоры.Text
                                    myxx(6).TextString = ПрефОоры.Text & НомОпоры.Text

                                    VINOSKAOP(myxx, myattrAP)

                                End If


                                Try

                                    ' z99 still holds the catalogue row set by the earlier call,
                                    ' so the copy reuses that row rather than the one just
                                    ' searched.
                                    ZNACHKI(CInt(z99), T2, Activdoc)

                                Catch ex As Exception

                                End Try
                                Try

                                    masBLOCK2023(CInt(z99), 1) = НомОпоры.Text
                                    masBLOCK2023(CInt(z99), 8) = Obhandle
                                    NAGRUZKAABO2023(CInt(z99))


                                Catch ex As Exception

                                End Try


                                ' Jumps past rotation, marker and line steps to the linking and
                                ' saving section, because the copied block already carries the
                                ' previous settings.
                                GoTo 88

                            End If



                            ' Remembers the row so a following repeated segment can reuse it.
                            z99 = vA

                            ' Column 1 of MassivPAM99 is 0 when no block has been remembered for
                            ' this row, so a fresh block is inserted. Otherwise the block object
                            ' stored in column 0 is copied.
                            If MassivPAM99(vA, 1) = 0 Then
                                VSTAVKABLock2023(Activdoc, T1, T2, blockAP, myxx, myattrAP, opora, vA)
                            Else
                                Try


                                    Dim pamamyBlock


                                    pamamyBlock = MassivPAM99(vA, 0)


                                    blockAP = pamamyBlock.Copy
                                    blockAP.Insertionpoint = T2
                                    blockAP.Visible = False

                                    Obhandle = blockAP.Handle


                                    myattrAP = blockAP.GetDynamicBlockProperties

                                    ' As in the repeat path, numbering attributes are written only
                                    ' when flag 21 is on. The dynamic properties are fetched
                                    ' regardless because later steps need them.
                                    If NN87(21) = "1" Then


                                        myxx = blockAP.GetAttributes

                                        myxx(1).TextString = ПрефОоры.Text & НомОпоры.Text
                                        myxx(6).TextString = ПрефОоры.Text & НомОпоры.Text


                                        VINOSKAOP(myxx, myattrAP)


                                    End If

                                    Try

                                        VINOSKA2023(T1, T2, myattrAP)

                                    Catch ex As Exception

                                    End Try

                                    Try

                                        masBLOCK2023(vA, 1) = НомОпоры.Text
                                        masBLOCK2023(vA, 8) = Obhandle
                                        NAGRUZKAABO2023(vA)
                                    Catch ex As Exception

                                    End Try

                                    Try

                                        Dim type38 = masBLOCK2023(vA, 26)

                                        ' When Konc is 1 or 2 the plain and leader variants map to
                                        ' their "only support" counterparts: 1 and 8 become 5, 2
                                        ' and 9 become 6, 3 and 10 become 7.
                                        If (Konc = 2 Or Konc = 1) Then
                                            If type38 = "1. Стойка" Or type38 = "8. Стойка (выноска)" Then
                                                type38 = "5. Стойка (только опора)"
                                            End If
                                            If type38 = "2. Стойка + 1 подкос" Or type38 = "9. Стойка + 1 подкос (выноска)" Then
                                                type38 = "6. Стойка + 1 подкос (только опора)"
                                            End If
                                            If type38 = "3. Стойка + 2 подкоса" Or type38 = "10. Стойка + 2 подкоса (выноска)" Then
                                                type38 = "7. Стойка + 2 подкоса (только опора)"
                                            End If

                                        End If


                                        ' ComboBox20 index 1 selects the "existing" variants: 1,
                                        ' 2, 3 map to 12, 13, 14; 8, 9, 10 to 15, 16, 17; 5, 6, 7
                                        ' to 18, 19, 20. This runs after the Konc step, so an
                                        ' existing end support ends at 18 to 20.
                                        If ComboBox20.SelectedIndex = 1 Then
                                            If type38 = "1. Стойка" Then
                                                type38 = "12. Существующая стойка"
                                            End If
                                            If type38 = "2. Стойка + 1 подкос" Then
                                                type38 = "13. Существующая стойка + 1 подкос"
                                            End If
                                            If type38 = "3. Стойка + 2 подкоса" Then
                                                type38 = "14. Существующая стойка + 2 подкоса"
                                            End If
                                            If type38 = "8. Стойка (выноска)" Then
                                                type38 = "15. Существующая стойка (выноска)"
                                            End If
                                            If type38 = "9. Стойка + 1 подкос (выноска)" Then
                                                type38 = "16. Существующая стойка + 1 подкос (выноска)"
                                            End If
                                            If type38 = "10. Стойка + 2 подкоса (выноска)" Then
                                                type38 = "17. Существующая стойка + 2 подкоса (выноска)"
                                            End If

                                            If type38 = "5. Стойка (только опора)" Then
                                                type38 = "18. Существующая стойка (только опора)"
                                            End If
                                            If type38 = "6. Стойка + 1 подкос (только опора)" Then
                                                type38 = "19. Существующая стойка + 1 подкос (только опора)"
                                            End If
                                            If type38 = "7. Стойка + 2 подкоса (только опора)" Then
                                                type38 = "20. Существующая стойка + 2 подкоса (только опора)"
                                            End If
                                        End If


                                        ' The final type goes both to dynamic property 5 and back
                                        ' into column 26 of the block table, so the table and the
                                        ' drawing agree.
                                        myattrAP(5).value = type38
                                        masBLOCK2023(vA, 26) = type38

                                    Catch ex As Exception

                                    End Try

                                Catch ex As Exception

                                    ' Any failure while copying the remembered block falls back to
                                    ' inserting a fresh one.
                                    VSTAVKABLock2023(Activdoc, T1, T2, blockAP, myxx, myattrAP, opora, vA)

                                End Try


                            End If

                            ' изменение цвета блока опоры на запомненный
                            Try

                                ' Recolouring applies only when ComboBox20 is not at index 0; it
                                ' uses the colour shown on Button11.
                                If Not ComboBox20.SelectedIndex = 0 Then


                                    If Not CheckBox7.Checked Then
                                        If progIDstr = "NanoCAD.Application" Then
                                            For n876 = 0 To 255
                                                ' NanoCAD receives an indexed colour: the first of
                                                ' the 256 ColorCAD palette rows whose R, G and B
                                                ' equal the button colour. If none match, the colour
                                                ' is left unchanged.
                                                If ColorCAD(n876, 0) = Button11.ForeColor.R And ColorCAD(n876, 1) = Button11.ForeColor.G And ColorCAD(n876, 2) = Button11.ForeColor.B Then
                                                    blockAP.Color = n876
                                                    Exit For
                                                End If
                                            Next
                                        Else


                                            ' Other hosts take a true-colour object, set its RGB,
                                            ' and assign it back; the assignment is needed for the
                                            ' change to reach the entity.
                                            Dim imy7 = blockAP.TrueColor
                                            imy7.SetRGB(Button11.ForeColor.R, Button11.ForeColor.G, Button11.ForeColor.B)

                                            blockAP.TrueColor = imy7

                                        End If

                                    Else
                                        ' With CheckBox7 checked the colour index is set to 256,
                                        ' the ActiveX ByLayer value.
                                        blockAP.Color = 256

                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                            'задание угла вращения значков в точке врезки
                            KONEC(T1, T2, myattrAP)
                            ' KONEC and then POVOROTPROV run before reper12 is worked out.
                            POVOROTPROV(uA, myxx)


                            Dim reper12 As Double = 0

                            Try

                                ' reper12 becomes 1 only for rows with column 22 equal to "1" or
                                ' "2" whose name lacks the substring "углов". It then also needs
                                ' code "0*…", the single code "3", or, with no code, category "2".
                                ' All other listed codes leave it 0.
                                If (MassivOpor(vA, 22) = "1" Or MassivOpor(vA, 22) = "2") And Not MassivOpor(vA, 1).ToLower.Contains("углов") Then
                                    If Not MassivOpor(vA, 11) = "" Then
                                        Dim nstrs2 = MassivOpor(vA, 11).Split("*")

                                        If nstrs2.Length = 2 Then
                                            If nstrs2(0) = "0" Then
                                                reper12 = 1

                                            End If

                                            If nstrs2(0) = "1" Then

                                            End If

                                            If nstrs2(0) = "2" Then


                                            End If

                                            If nstrs2(0) = "4" Then


                                            End If

                                            If nstrs2(0) = "5" Then


                                            End If

                                            If nstrs2(0) = "7" Then


                                            End If

                                            If nstrs2(0) = "8" Then


                                            End If

                                            If nstrs2(0) = "9" Then

                                            End If

                                        End If

                                        If nstrs2.Length = 1 Then
                                            If nstrs2(0) = "3" Then
                                                reper12 = 1
                                            End If
                                            If nstrs2(0) = "10" Then

                                            End If
                                            If nstrs2(0) = "6" Then

                                            End If

                                        End If

                                    Else
                                        If MassivOpor(vA, 3) = "2" Then
                                            reper12 = 1
                                        End If
                                    End If

                                End If

                            Catch ex As Exception

                            End Try


                            ' Konc 1 with reper12 set points the block back along the previous
                            ' segment, e.g. Gold = π/2 gives 3π/2.
                            If Konc = 1 And reper12 = 1 Then

                                myattrAP(28).value = Gold + Math.PI

                            Else
                                ' Angles are converted to degrees for the tests, e.g. 3π/2 becomes
                                ' 270. When several conditions hold, the later assignment wins.
                                If Konc = 2 And reper12 = 1 Then

                                    If (Gold / Math.PI * 180 >= 180 And uA / Math.PI * 180 >= 180) Or (Gold / Math.PI * 180 < 270 And uA / Math.PI * 180 < 270) Then
                                        myattrAP(28).value = Gold + Math.PI
                                    End If

                                    If Gold / Math.PI * 180 >= 270 And uA / Math.PI * 180 < 180 Then
                                        myattrAP(28).value = Gold + Math.PI
                                    End If

                                    If uA / Math.PI * 180 >= 270 And Gold / Math.PI * 180 <= 90 Then
                                        myattrAP(28).value = Gold + Math.PI
                                    End If


                                Else
                                    ' Without Konc 1 or 2, a reper12 support simply follows the
                                    ' new segment angle, under the same quadrant tests.
                                    If reper12 = 1 Then

                                        If (Gold / Math.PI * 180 >= 180 And uA / Math.PI * 180 >= 180) Or (Gold / Math.PI * 180 < 270 And uA / Math.PI * 180 < 270) Then
                                            myattrAP(28).value = uA
                                        End If


                                        If Gold / Math.PI * 180 >= 270 And uA / Math.PI * 180 < 180 Then
                                            myattrAP(28).value = uA
                                        End If

                                        If uA / Math.PI * 180 >= 270 And Gold / Math.PI * 180 <= 90 Then
                                            myattrAP(28).value = uA
                                        End If


                                    Else
                                        Dim VX78 As String
                                        VX78 = ""

                                        ' All remaining supports get their rotation from
                                        ' POVOROT2023, which receives the previous and new angles,
                                        ' the length and the value read from the previous block.
                                        POVOROT2023(Activdoc, Gold, uA, dl1, myattrAP, vA, VX78, T2, svisPvzAP)
                                    End If

                                End If

                            End If

                            Try


                                ' bih is the direction passed to OTTAYZHKA. For an end support
                                ' (catalogue row 3 or a name containing "концевая") it is the
                                ' previous angle. Otherwise it is the midpoint of Gold and uA
                                ' turned by 90°, e.g. Gold 0°, uA 90° gives 45° + 270° = 315°.
                                If (Gold / Math.PI * 180 >= 180 And uA / Math.PI * 180 >= 180) Or (Gold / Math.PI * 180 < 270 And uA / Math.PI * 180 < 270) Then

                                    If MassivOpor(3, 0) = opora Or MassivOpor(vA, 1).ToLower.Contains("концевая") Then
                                        bih = Gold


                                    Else
                                        If uA > Gold Then
                                            bih = (uA - Gold) / 2 + Gold + 3 * Math.PI / 2

                                        Else
                                            bih = (uA - Gold) / 2 + Gold + Math.PI / 2

                                        End If

                                    End If


                                End If

                                ' Handles a turn across 0°: Gold 300°, uA 30° gives (30 − 300)/2 +
                                ' 300 + 90 = 255°.
                                If Gold / Math.PI * 180 >= 270 And uA / Math.PI * 180 < 180 Then
                                    bih = (uA - Gold) / 2 + Gold + Math.PI / 2
                                End If


                                ' Mirror case with the new angle at 270° or more and the previous
                                ' one at 90° or less. If Gold lies between 90° and 180° and uA is
                                ' at least 270°, none of these branches assigns and bih stays 0.
                                If uA / Math.PI * 180 >= 270 And Gold / Math.PI * 180 <= 90 Then
                                    bih = (uA - Gold) / 2 + Gold + 3 * Math.PI / 2
                                End If

                                ' Konc 2 with reper12 overrides all of the above and uses the
                                ' reverse of the previous direction.
                                If Konc = 2 And reper12 = 1 Then
                                    bih = Gold + Math.PI
                                End If

                                OTTAYZHKA(T2, uA, vA, Activdoc, bih)


                            Catch ex As Exception

                            End Try


                            Try

                                ZNACHKI(vA, T2, Activdoc)
                            Catch ex As Exception

                            End Try

                            ' Konc 1 finishes the chain here: it links, saves, advances the state
                            ' and jumps to the end, skipping the label 88 section.
                            If Konc = 1 Then


                                Try
                                    Dim block88 = Nothing
                                    Dim attr88 = Nothing

                                    Dim ext323 As String

                                    ' The previous block's extension dictionary keeps an XML
                                    ' XRecord under MyPropertyKey. Its first data item is parsed
                                    ' as Instance/Dimensions/Property elements.
                                    Dim dict88 = starBlock.GetExtensionDictionary
                                    Dim mydic33g = dict88.GetObject(MyPropertyKey)

                                    mydic33g.GetXRecordData(block88, attr88)
                                    Dim attrObj22 = TryCast(attr88, Object())
                                    Dim attBloks2 = attrObj22(0)

                                    Dim idh74 As XDocument = XDocument.Parse(attBloks2)

                                    Dim pv88 As XElement
                                    pv88 = idh74.Element("Instance")

                                    Dim bv44 = pv88.Elements("Dimensions")
                                    Dim ad29 = bv44.Elements("Property")


                                    ' The 23rd Property gets the new block's handle, linking the
                                    ' previous block to this one, and the 9th Property's value is
                                    ' copied into column 21 of the block table.
                                    ad29.ElementAt(22).Attribute("Value").Value = blockAP.Handle
                                    masBLOCK2023(vA, 21) = ad29.ElementAt(8).Attribute("Value").Value


                                    ext323 = idh74.ToString

                                    Try
                                        ' The edited XML is written back as a single XRecord item
                                        ' with type code 1.
                                        mydic33g.SetXRecordData(New Short() {1}, New Object() {ext323})
                                    Catch ex As Exception

                                    End Try


                                Catch ex As Exception

                                End Try

                                SOHRAN2023(blockAP, vA)


                                ' Makes this segment the reference for the next call: the previous
                                ' angle becomes uA, UGOL is no longer 1000, and the segment length
                                ' moves into svisPvzAP after its old value moves to PREDDL.
                                Gold = uA
                                UGOL = Gold
                                PREDDL = svisPvzAP
                                svisPvzAP = dl1


                                blockAP.Update()

                                ' The new point becomes the start of the next segment, and TN
                                ' keeps a form-level copy.
                                T2(0) = T1(0)
                                T2(1) = T1(1)
                                T2(2) = T1(2)

                                TN(0) = T2(0)
                                TN(1) = T2(1)
                                TN(2) = T2(2)

                                НомОпоры.Text = CInt(НомОпоры.Text) + 1
                                starBlock = blockAP


                                ' When PAMOPORA is 0 the support choice is not kept between calls,
                                ' so opora and the related table cells are cleared.
                                If PAMOPORA = 0 Then
                                    opora = ""
                                    masBLOCK2023(vA, 13) = ""
                                    MassivOpor(vA, 23) = ""

                                End If


                                GoTo 99
                            Else

                                ' Remembers the name for the repeat check on the next call before
                                ' opora may be cleared.
                                opora99 = opora
                                If PAMOPORA = 0 Then
                                    opora = ""
                                    masBLOCK2023(vA, 13) = ""
                                    MassivOpor(vA, 23) = ""

                                End If


                            End If

                        Else

                        End If

                    End If


                Catch ex As Exception

                End Try


                ' ДЛЯ ЛЭП



                If NN87(9) = "1" And NN87(DISTANCE) = "1" Then
                    ' Runs only when both flag 9 and the flag at index DISTANCE are "1".
                    FunLvinoska2023(myxx, myattrAP, blockAP, 0, Nomabonent)

                End If

88:

                ' вставка блока опоры

                Try
                    ' RIS is 1 once any support has been drawn in the run, so only then is a
                    ' previous block's XRecord updated with the new handle before saving. On the
                    ' first support only SOHRAN2023 runs.
                    If RIS = 1 Then
                        Try
                            Dim block88 = Nothing
                            Dim attr88 = Nothing

                            Dim ext323 As String

                            Dim dict88 = starBlock.GetExtensionDictionary
                            Dim mydic33g = dict88.GetObject(MyPropertyKey)

                            mydic33g.GetXRecordData(block88, attr88)
                            Dim attrObj22 = TryCast(attr88, Object())
                            Dim attBloks2 = attrObj22(0)

                            Dim idh74 As XDocument = XDocument.Parse(attBloks2)

                            Dim pv88 As XElement
                            pv88 = idh74.Element("Instance")

                            Dim bv44 = pv88.Elements("Dimensions")
                            Dim ad29 = bv44.Elements("Property")


                            ad29.ElementAt(22).Attribute("Value").Value = blockAP.Handle
                            masBLOCK2023(vA, 21) = ad29.ElementAt(8).Attribute("Value").Value


                            ext323 = idh74.ToString

                            Try
                                mydic33g.SetXRecordData(New Short() {1}, New Object() {ext323})
                            Catch ex As Exception

                            End Try


                        Catch ex As Exception

                        End Try

                        SOHRAN2023(blockAP, vA)

                    Else

                        SOHRAN2023(blockAP, vA)

                    End If

                Catch ex As Exception

                End Try

                ' These assignments advance the chain, as in the Konc 1 path. RIS is also set, and
                ' param199 and param299 keep angle and length for the repeat test.
                RIS = 1
                param199 = uA
                param299 = dl1
                Gold = uA
                ' Gold37 is the reverse direction kept within 0 to 2π: 3π/2 gives π/2, π/4 gives
                ' 5π/4.
                Gold37 = Gold
                If Gold37 + Math.PI >= 2 * Math.PI Then
                    Gold37 = Gold37 - Math.PI
                Else
                    Gold37 += Math.PI
                End If

                UGOL = Gold
                PREDDL = svisPvzAP
                svisPvzAP = dl1


                blockAP.Update()
                ' The block stays hidden while its properties change and is shown only here, once
                ' finished.
                blockAP.Visible = True

                T2(0) = T1(0)
                T2(1) = T1(1)

                T2(2) = T1(2)
                TN(0) = T2(0)
                TN(1) = T2(1)
                TN(2) = T2(2)


                ' Unlike the Konc 1 path, the support number advances only when numbering flag 21
                ' is on.
                If NN87(21) = "1" Then НомОпоры.Text = CInt(НомОпоры.Text) + 1
                starBlock = blockAP
                If PAMOPORA = 0 Then opora = ""

                Try

                    ' Konc 2 jumps straight to the final step.
                    If Konc = 2 Then
                        GoTo 99

                    End If


                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try


99:



        Try
            ' Every path ends here, so any block created but still hidden becomes visible. If
            ' blockAP was never created, the resulting error is swallowed.
            blockAP.Visible = True
        Catch ex As Exception

        End Try

    End Sub



End Class
