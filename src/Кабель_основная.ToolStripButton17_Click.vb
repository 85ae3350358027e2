' Lets the user pick a cable-line or coupling block in a running AutoCAD or NanoCAD drawing
' through COM, then two points, and inserts a "Труба" block lying along that line's axis between
' the projections of the two points. The pick, projection, insertion and property filling run as
' one pass starting at the OPAN100 label, and each pass ends with a Yes/No prompt that loops back
' to OPAN100 for another pipe. Every failure or refusal jumps to label 1111, which shows the form
' again. The handler relies on shared fields progIDstr, AcadApp, Activdoc, rng, RAZtruba and
' TopMostMsg, and it reads several text boxes and check boxes as options.
Partial Public Class Кабель_основная
    Inherits Form

    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        ' Blc receives the picked entity and newblc the inserted pipe block; in the AutoCAD
        ' branch, prop receives the pick point from GetEntity.
        Dim Blc As Object = New Object(), newblc As Object = New Object(), prop As Object
        Dim ptmp As Double
        Dim pt1(2) As Double, pt2(2) As Double
        Dim statusRUN As Integer = 0
        ' Only the AutoCAD branch reattaches to a running instance and checks its state; for any
        ' other progIDstr, the existing AcadApp and Activdoc are used unchanged.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no AutoCAD instance is running, which lands in the
                ' Catch and ends the command before anything is drawn.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 1111
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is inside a command; if this check itself
                ' throws, the error is swallowed and the command goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo 1111
                End If
            Catch ex As System.Exception
            End Try
        End If
        If TextBox1T.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo 1111
        End If
        Try
            ' Only an explicit Yes continues without pipe information; No and Cancel both end the
            ' command.
            If TextBox100.Text = "" Then
                Dim message As String, caption As String
                Dim buttons As MsgBoxStyle, result As MsgBoxResult
                message = "Отсутствует информация по трубам, продолжить???"
                caption = "Сообщение"
                buttons = MsgBoxStyle.YesNoCancel
                result = MsgBox(message, buttons + vbQuestion + TopMostMsg, caption)
                If result = vbYes Then
                Else
                    GoTo 1111
                End If
            End If
        Catch ex As Exception
        End Try


        Try
            ' These fields default to "0" so that the later numeric use of TextBox34 (divided by
            ' 1000) and the "0" test on TextBox32 get a number instead of an empty string.
            If TextBox34.Text = "" Or TextBox34.Text = Nothing Then TextBox34.Text = "0"
            If TextBox32.Text = "" Or TextBox32.Text = Nothing Then TextBox32.Text = "0"
            If TextBox39.Text = "" Or TextBox39.Text = Nothing Then TextBox39.Text = "0"
        Catch ex As Exception

        End Try

        Try
            ' While CheckBox17 is checked, this command refuses to run and directs the user to the
            ' other pipe command.
            If CheckBox17.Checked = True Then
                MsgBox("Выберите команду построения трубы без привязки к КЛ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 1111
            End If
        Catch ex As Exception
        End Try
        Try
            Dim clProc As New Process
            ' The first process with the matching name gets the focus; if no such process exists,
            ' indexing (0) throws, the error is swallowed, and the focus stays where it was.
            If progIDstr = "AutoCAD.Application" Then clProc = Process.GetProcessesByName("acad")(0)
            If progIDstr = "NanoCAD.Application" Then clProc = Process.GetProcessesByName("nano")(0)
            SetForegroundWindow(clProc.MainWindowHandle)
        Catch ex As Exception

        End Try

' Loop target: each Yes at the final prompt returns here to pick another cable line.
OPAN100:
        Try
            Try
                If progIDstr = "AutoCAD.Application" Then
                    prop = Nothing
                    ' GetEntity returns the pick point through prop; pt2 holds it only briefly,
                    ' because it is recomputed from the block's properties below.
                    Call Activdoc.Utility.GetEntity(Blc, prop, "Выберите кабельную линию!")
                    pt2 = prop
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Dim kjhlioj As Object = Nothing
                    pt2 = Nothing
                    Call Activdoc.Utility.GetEntity(kjhlioj, pt2, "Выберите кабельную линию!")
                    Blc = kjhlioj
                End If

            Catch ex As Exception
                Try
                    ' rng.Next(2000, 2000) always returns 2000, and the height likewise always
                    ' comes out as 100, so the toast size is fixed.
                    Dim ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!") With {.Height = rng.Next(100, 100)}
                    ToastForm.Show()
                Catch
                End Try
                statusRUN = 1
                GoTo 1111
            End Try

            ' Only block references whose effective name is "Кабельная линия" or "Муфта" are
            ' processed; anything else shows a toast and goes straight to the continue prompt.
            If Blc.ObjectName = "AcDbBlockReference" Then
                If Blc.EffectiveName = "Кабельная линия" Or Blc.EffectiveName = "Муфта" Then

                    Dim oAttributeColleA, DYNblocka
                    oAttributeColleA = Blc.GetAttributes
                    DYNblocka = Blc.GetDynamicBlockProperties

                    ' When the line-type property Item(8) is "15) Точка", the selected block
                    ' cannot be extended, so the command stops.
                    If DYNblocka.Item(8).value = "15) Точка" Then
                        MsgBox("От точки продолжить НЕЛЬЗЯ (удалите её)!!!", vbSystemModal + vbCritical, "Ошибка")
                        statusRUN = 1
                        GoTo 1111
                    End If

                    ' The form stays hidden while the user picks points; label 1111 shows it again
                    ' on every exit.
                    Me.Hide()
                    ' The axis runs from the insertion point (Z forced to 0) along length Item(3)
                    ' at angle Item(4) in radians; e.g. pt1=(10,20), length 100, angle 0 gives
                    ' pt2=(110,20).
                    pt1 = Blc.InsertionPoint
                    pt1(2) = 0

                    pt2(0) = pt1(0) + DYNblocka.Item(3).value * Math.Cos(DYNblocka.Item(4).value)
                    pt2(1) = pt1(1) + DYNblocka.Item(3).value * Math.Sin(DYNblocka.Item(4).value)
                    pt2(2) = 0


                    ' ptmp is written later to the pipe's Item(1), so the pipe follows the axis
                    ' direction.
                    ptmp = Activdoc.Utility.AngleFromXAxis(pt1, pt2)

                    'Проверка типа кл на направление расстановки муфт
                    Dim dlmuf As Double
                    ' dlmuf equals the Item(3) length and is used as a divisor below, so a
                    ' zero-length line gives non-finite coordinates.
                    dlmuf = Math.Sqrt((pt1(0) - pt2(0)) * (pt1(0) - pt2(0)) + (pt1(1) - pt2(1)) * (pt1(1) - pt2(1)))
                    ' For every type other than the two single-line types, the axis is moved
                    ' sideways by Item(24) along the left normal (-dy, dx)/length; e.g. an axis
                    ' along +X of length 100 with offset 5 moves pt1 from (0,0) to (0,5).
                    If DYNblocka.Item(8).value <> "1) 1 Линия" And DYNblocka.Item(8).value <> "2) 1 Линии с ВОЛС" Then
                        Dim hjhjh As Double, pt012(2) As Double, pt21(2) As Double
                        hjhjh = DYNblocka.Item(24).value
                        pt012(0) = pt1(0) - hjhjh * (pt2(1) - pt1(1)) / dlmuf
                        pt012(1) = pt1(1) + hjhjh * (pt2(0) - pt1(0)) / dlmuf
                        pt012(2) = 0

                        pt21(0) = pt012(0) + DYNblocka.Item(3).value * Math.Cos(DYNblocka.Item(4).value)
                        pt21(1) = pt012(1) + DYNblocka.Item(3).value * Math.Sin(DYNblocka.Item(4).value)
                        pt21(2) = 0

                        pt1 = pt012
                        pt2 = pt21
                    End If


                    Dim pt4(2) As Double, pt3(2) As Double, pt0(2) As Double, pt00(2) As Double

                    Try
                        ' The second pick is rubber-banded from pt3; cancelling either pick throws
                        ' into the Catch below.
                        pt3 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку ТРУБЫ или край коммуникации")
                        pt4 = Activdoc.Utility.GetPoint(pt3, "Укажите 2-ую точку ТРУБЫ или другой край коммуникации")


                        ' The points are swapped so that pt3 is always the one nearer pt1; e.g.
                        ' with pt1=(0,0), pt3=(50,0) and pt4=(10,0), pt3 becomes (10,0).
                        If Math.Sqrt((pt1(0) - pt4(0)) ^ 2 + (pt1(1) - pt4(1)) ^ 2) < Math.Sqrt((pt1(0) - pt3(0)) ^ 2 + (pt1(1) - pt3(1)) ^ 2) Then
                            Dim pt5(2) As Double
                            pt5 = pt4
                            pt4 = pt3
                            pt3 = pt5
                        End If
                        Dim A, B, C, d1, d2, hh As Double
                        ' A, B and C are the coefficients of the line Ax+By+C=0 through pt1 and
                        ' pt2.
                        A = pt1(1) - pt2(1)
                        B = pt2(0) - pt1(0)
                        C = pt1(0) * pt2(1) - pt2(0) * pt1(1)
                        d1 = Math.Abs(A * pt3(0) + B * pt3(1) + C) / Math.Sqrt(A * A + B * B)
                        d2 = Math.Sqrt((pt1(0) - pt3(0)) * (pt1(0) - pt3(0)) + (pt1(1) - pt3(1)) * (pt1(1) - pt3(1)))
                        dlmuf = Math.Sqrt((pt1(0) - pt2(0)) * (pt1(0) - pt2(0)) + (pt1(1) - pt2(1)) * (pt1(1) - pt2(1)))
                        ' hh is the distance along the axis from pt1 to the foot of the
                        ' perpendicular. In the example, d2=5 and d1=4, so hh=3 and pt0=(3,0).
                        ' The distance is signed, so a point lying before pt1 projects to the
                        ' side of pt1 away from pt2.
                        hh = ((pt3(0) - pt1(0)) * (pt2(0) - pt1(0)) + (pt3(1) - pt1(1)) * (pt2(1) - pt1(1))) / dlmuf

                        ' pt0 = pt1 + (hh/dlmuf)·(pt2−pt1) is the foot of the perpendicular from
                        ' pt3 onto the axis.
                        pt0(0) = hh / dlmuf * (pt2(0) - pt1(0)) + pt1(0)
                        pt0(1) = hh / dlmuf * (pt2(1) - pt1(1)) + pt1(1)
                        pt0(2) = 0

                        d1 = Math.Abs(A * pt4(0) + B * pt4(1) + C) / Math.Sqrt(A * A + B * B)
                        d2 = Math.Sqrt((pt1(0) - pt4(0)) * (pt1(0) - pt4(0)) + (pt1(1) - pt4(1)) * (pt1(1) - pt4(1)))
                        ' The same projection is applied to pt4, giving the pipe's other end,
                        ' pt00.
                        hh = ((pt4(0) - pt1(0)) * (pt2(0) - pt1(0)) + (pt4(1) - pt1(1)) * (pt2(1) - pt1(1))) / dlmuf

                        pt00(0) = hh / dlmuf * (pt2(0) - pt1(0)) + pt1(0)
                        pt00(1) = hh / dlmuf * (pt2(1) - pt1(1)) + pt1(1)
                        pt00(2) = 0

                        ' The optional extension moves each end outward by hDX; e.g. pt0=(0,0),
                        ' pt00=(10,0), hDX=2: otn=6 gives itog2=(-10)/5=(-2,0), then otn=1.2 gives
                        ' itog1=(12,0), for a total length of 14.
                        If CheckBox20.Checked = True And TextBox32.Text <> "" And TextBox32.Text <> "0" Then

                            ' The implicit string-to-Double conversion uses the current culture,
                            ' so a dot is turned into a comma first; text that is not numeric
                            ' throws into the Catch below and ends the command.
                            Dim hDX As Double = TextBox32.Text.Replace(".", ",")
                            ' If both picks project to the same axis point, hh2 is 0 and the
                            ' divisions give NaN or infinite coordinates rather than an exception.
                            Dim hh2 As Double = Math.Sqrt((pt00(0) - pt0(0)) * (pt00(0) - pt0(0)) + (pt00(1) - pt0(1)) * (pt00(1) - pt0(1)))
                            Dim otn As Double = (hDX + hh2) / hDX
                            Dim itog2(2) As Double, itog1(2) As Double

                            itog2(0) = (otn * pt0(0) - pt00(0)) / (otn - 1)
                            itog2(1) = (otn * pt0(1) - pt00(1)) / (otn - 1)
                            itog2(2) = 0
                            otn = (hDX + hh2) / hh2
                            itog1(0) = otn * (pt00(0) - pt0(0)) + pt0(0)
                            itog1(1) = otn * (pt00(1) - pt0(1)) + pt0(1)
                            itog1(2) = 0
                            pt0 = itog2
                            pt00 = itog1

                        End If

                    Catch ex As System.Exception
                        Try
                            Dim ToastForm = New ToastForm(rng.Next(2000, 2000), "Укажите расположение трубы!!!") With {.Height = rng.Next(100, 100)}
                            ToastForm.Show()
                        Catch
                        End Try
                        statusRUN = 1
                        GoTo 1111
                    End Try

                    'вставка труб
                    Try
                        ' The block is inserted at pt0 with unit scale and zero rotation, because
                        ' direction and length are set through dynamic properties later. If
                        ' insertion fails, InsertBlock1 is called and the insertion is retried,
                        ' with one more attempt before the user is told to insert the block by
                        ' hand.
                        newblc = Activdoc.ModelSpace.InsertBlock(pt0, "Труба", 1, 1, 1, 0)
                    Catch
                        Try
                            InsertBlock1()
                            newblc = Activdoc.ModelSpace.InsertBlock(pt0, "Труба", 1, 1, 1, 0)
                        Catch
                            Try
                                newblc = Activdoc.ModelSpace.InsertBlock(pt0, "Труба", 1, 1, 1, 0)
                            Catch
                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical, "Ошибка")
                                GoTo 1111
                            End Try
                        End Try
                    End Try


                    Dim oAttributeColle, DYNblock
                    oAttributeColle = newblc.GetAttributes
                    DYNblock = newblc.GetDynamicBlockProperties

                    'атрибуты
                    'НОМЕР
                    Try
                        ' The pipe's attribute 6 is built from the cable line's attribute 5 (or
                        ' attribute 20 for a coupling): each "^" entry keeps only its text before
                        ' the first "*" and gets "*" back. E.g. "A*x^B*y" gives "A*^B*", while an
                        ' empty first entry yields a leading "^", as in "^B*y" giving "^B*".
                        If Blc.EffectiveName = "Кабельная линия" Then
                            Dim abv As String() = oAttributeColleA.Item(5).TextString.ToString.Split(New Char() {"^"c})
                            Dim stng As String = ""
                            For io As Integer = 0 To abv.Length - 1
                                If abv(io) <> "" Then
                                    Dim bcv As String() = abv(io).Split(New Char() {"*"c})
                                    If io = 0 Then
                                        stng = bcv(0) & "*"
                                    Else
                                        stng = stng & "^" & bcv(0) & "*"
                                    End If
                                End If
                            Next
                            oAttributeColle.Item(6).TextString = stng
                        Else
                            Dim abv As String() = oAttributeColleA.Item(20).TextString.ToString.Split(New Char() {"^"c})
                            Dim stng As String = ""
                            For io As Integer = 0 To abv.Length - 1
                                If abv(io) <> "" Then
                                    Dim bcv As String() = abv(io).Split(New Char() {"*"c})
                                    If io = 0 Then
                                        stng = bcv(0) & "*"
                                    Else
                                        stng = stng & "^" & bcv(0) & "*"
                                    End If
                                End If
                            Next
                            oAttributeColle.Item(6).TextString = stng
                        End If
                    Catch ex As Exception
                    End Try

                    'для самонесущего проводника
                    If TextBox100.Text = "" Then
                        oAttributeColle.Item(3).TextString = ""
                    Else
                        ' Ø is replaced with %%C, AutoCAD's control code that draws the diameter
                        ' symbol in text.
                        oAttributeColle.Item(3).TextString = TextBox100.Text.Replace("Ø", "%%C")
                    End If

                    ' Item(0) receives the pipe length, the distance from pt0 to pt00 after any
                    ' extension.
                    DYNblock.Item(0).value = Math.Sqrt((pt0(0) - pt00(0)) * (pt0(0) - pt00(0)) + (pt0(1) - pt00(1)) * (pt0(1) - pt00(1)))
                    DYNblock.Item(1).value = ptmp

                    Try
                        ' The variant Item(5) depends on how many lines the cable block carries
                        ' and on CheckBox18. Item(15) and Item(17) take TextBox34 divided by 1000,
                        ' and for two or three lines the cable's Item(24) and Item(26) offsets are
                        ' added. Types not listed keep the block defaults, and an error skips the
                        ' remaining assignments.
                        If DYNblocka.Item(8).value = "1) 1 Линия" Or DYNblocka.Item(8).value = "2) 1 Линии с ВОЛС" Then
                            If CheckBox18.Checked = False Then
                                DYNblock.Item(5).value = "1) На 1 ЛИНИЮ"
                            Else
                                DYNblock.Item(5).value = "6) Под дорогой 1 Линия"
                            End If

                            DYNblock.Item(15).value = TextBox34.Text / 1000
                            DYNblock.Item(17).value = TextBox34.Text / 1000
                        End If
                        If DYNblocka.Item(8).value = "3) 2 Линии" Or DYNblocka.Item(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or DYNblocka.Item(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or DYNblocka.Item(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                            If CheckBox18.Checked = False Then
                                DYNblock.Item(5).value = "2) На 2 ЛИНИИ"
                            Else
                                DYNblock.Item(5).value = "7) Под дорогой 2 Линии"
                            End If
                            DYNblock.Item(19).value = CDbl(DYNblocka.Item(24).value) + CDbl(DYNblocka.Item(26).value)
                            DYNblock.Item(15).value = TextBox34.Text / 1000
                            DYNblock.Item(17).value = TextBox34.Text / 1000 + CDbl(DYNblocka.Item(24).value) + CDbl(DYNblocka.Item(26).value)
                        End If
                        If DYNblocka.Item(8).value = "7) 3 Линии" Or DYNblocka.Item(8).value = "8) 3 Линии с ВОЛС" Or DYNblocka.Item(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or DYNblocka.Item(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or DYNblocka.Item(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or DYNblocka.Item(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or DYNblocka.Item(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or DYNblocka.Item(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            If CheckBox18.Checked = False Then
                                DYNblock.Item(5).value = "3) На 3 ЛИНИИ"
                            Else
                                DYNblock.Item(5).value = "8) Под дорогой 3 Линии"
                            End If
                            DYNblock.Item(19).value = CDbl(DYNblocka.Item(24).value)
                            DYNblock.Item(21).value = CDbl(DYNblocka.Item(24).value) + CDbl(DYNblocka.Item(26).value)
                            DYNblock.Item(15).value = TextBox34.Text / 1000
                            DYNblock.Item(17).value = TextBox34.Text / 1000 + CDbl(DYNblocka.Item(24).value) + CDbl(DYNblocka.Item(26).value)
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' The command selects the new block through (handent "<handle>"); the two
                        ' carriage returns end the selection and then the command.
                        Activdoc.SendCommand("_UPDATEFIELD " & "(handent """ & newblc.Handle & """" & ")" & vbCr & vbCr)
                    Catch ex As System.Exception
                    End Try

                    Try
                        ' All three attribute texts get the height stored in RAZtruba.
                        oAttributeColle.Item(3).Height = CDbl(RAZtruba)
                        oAttributeColle.Item(5).Height = CDbl(RAZtruba)
                        oAttributeColle.Item(7).Height = CDbl(RAZtruba)
                    Catch ex As Exception

                    End Try


                    Try
                        'выноска диаметра для сшивок
                        Dim rst As Double = Math.Abs(oAttributeColle.Item(3).InsertionPoint(0) - oAttributeColle.Item(3).TextAlignmentPoint(0))
                        Dim rst1 As Double = 0
                        If DYNblock.Item(5).value <> "4) С футляром d710" Then
                            If progIDstr = "AutoCAD.Application" Then rst1 = Math.Abs(oAttributeColle.Item(5).InsertionPoint(0) - oAttributeColle.Item(5).TextAlignmentPoint(0))
                        Else
                            If progIDstr = "AutoCAD.Application" Then rst1 = Math.Abs(oAttributeColle.Item(7).InsertionPoint(0) - oAttributeColle.Item(7).TextAlignmentPoint(0))
                        End If
                        If rst > rst1 Then
                            DYNblock.Item(27).value = rst * 2
                            DYNblock.Item(33).value = DYNblock.Item(27).value / 2
                        Else
                            DYNblock.Item(27).value = rst1 * 2
                            DYNblock.Item(33).value = DYNblock.Item(27).value / 2
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        ' The pipe goes on the cable line's layer, and the route-name box is
                        ' updated to that layer name for the next pass.
                        newblc.Layer = Blc.Layer
                        TextBox1T.Text = Blc.Layer
                    Catch ex As Exception
                    End Try

                    Try
                        Dim pt5(2) As Double
                        ' Item(3) and Item(4) hold half of the pt0→pt00 vector, and pt5 is the
                        ' pipe's midpoint in drawing coordinates.
                        DYNblock.Item(3).value = (pt00(0) - pt0(0)) / 2
                        DYNblock.Item(4).value = (pt00(1) - pt0(1)) / 2
                        pt5(0) = (pt00(0) - pt0(0)) / 2 + pt0(0)
                        pt5(1) = (pt00(1) - pt0(1)) / 2 + pt0(1)
                        pt5(2) = 0

                        If CheckBox19.Checked = True Then
                            Dim ptu(2) As Double
                            Try
                                ' A cancelled leader pick jumps to nexxun inside the Else branch,
                                ' so the default placement is used instead.
                                ptu = Activdoc.Utility.GetPoint(pt5, "Укажите расположение выноски")
                            Catch ex As Exception
                                GoTo nexxun
                            End Try
                            DYNblock.Item(8).value = ptu(0) - pt0(0)
                            DYNblock.Item(9).value = ptu(1) - pt0(1)
                            ' Item(12) is set to 1 when the picked leader point lies to the left
                            ' of the midpoint.
                            If pt5(0) > ptu(0) Then
                                DYNblock.Item(12).value = CShort(1)
                            End If
                        Else
nexxun:
                            ' The default leader sits at the midpoint shifted +15 in X, and +15 in
                            ' Y when the X and Y runs have opposite signs (otherwise −15). E.g.
                            ' pt0=(0,0), pt00=(20,-10) gives Item(8)=25 and Item(9)=10.
                            If pt0(0) < pt00(0) Then
                                If pt0(1) > pt00(1) Then
                                    DYNblock.Item(8).value = (pt00(0) - pt0(0)) / 2 + 15
                                    DYNblock.Item(9).value = (pt00(1) - pt0(1)) / 2 + 15
                                End If
                                If pt0(1) <= pt00(1) Then
                                    DYNblock.Item(8).value = (pt00(0) - pt0(0)) / 2 + 15
                                    DYNblock.Item(9).value = (pt00(1) - pt0(1)) / 2 - 15
                                End If
                            Else
                                If pt0(1) < pt00(1) Then
                                    DYNblock.Item(8).value = (pt00(0) - pt0(0)) / 2 + 15
                                    DYNblock.Item(9).value = (pt00(1) - pt0(1)) / 2 + 15
                                End If
                                If pt0(1) >= pt00(1) Then
                                    DYNblock.Item(8).value = (pt00(0) - pt0(0)) / 2 + 15
                                    DYNblock.Item(9).value = (pt00(1) - pt0(1)) / 2 - 15
                                End If
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Dim ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию (кроме ГНБ)!!!") With {.Height = rng.Next(100, 100)}
                        ToastForm.Show()
                    Catch
                    End Try
                End If
            Else
                Try
                    Dim ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию (кроме ГНБ)!!!") With {.Height = rng.Next(100, 100)}
                    ToastForm.Show()
                Catch
                End Try
            End If

            ' The continue prompt also appears after a rejected pick; only Yes loops back to
            ' OPAN100, and No or Cancel falls through to 1111.
            Dim message As String, caption As String
            Dim buttons As MsgBoxStyle, result As MsgBoxResult
            Dim ryt As String = "Продолжить построение???"
            message = (ryt)
            caption = "Сообщение"
            buttons = MsgBoxStyle.YesNoCancel
            result = MsgBox(message, buttons + vbQuestion + TopMostMsg, caption)
            If result = vbYes Then
                GoTo OPAN100
            End If
        Catch ex As Exception
        End Try
1111:
        ' Every path ends here, including cancelled picks and early checks, so the hidden form
        ' always comes back.
        MyBase.Show()
    End Sub
End Class
