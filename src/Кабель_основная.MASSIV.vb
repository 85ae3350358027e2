' Collects the visible Труба, Кабельная линия, Муфта and ГНБ block references on one drawing layer
' into the caller's route array. A first pass stores each pipe in a local table: its handle, start
' and end points, length, number and a text after "#". A second pass reads each cable line,
' coupling and ГНБ, takes a route number and an optional section number from its first attribute,
' and files its handle, attributes, type and length under trassa(route, section or 200, column).
' Cable lines and couplings are then matched against the pipe table by geometry, and each matched
' pipe is marked used so that no later object can claim it. Labels whose slot is already filled go
' to Sovpadenie, and maxx is raised to the highest route number seen.
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Management
Imports System.Runtime.InteropServices
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' trassa is indexed (route, section, column), and section 200 holds objects whose label has
    ''' only a route number. Sovpadenie is filled from index 0 on every call, so its earlier
    ''' contents are overwritten. maxx is only ever raised, so the caller sets its starting value.
    ''' </summary>
    Sub MASSIV(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object)
        Try
            Dim TextX As String
            Dim E As Integer = 0
            Dim MyObjc As Object
            Dim set2 As Object


            MyObjc = Nothing

            ' Any existing set named "Dordania" is deleted first, so that the Add call below does
            ' not meet a set that already has that name.
            set2 = Activdoc.SelectionSets
            For Each xd In set2
                If xd.Name = "Dordania" Then
                    xd.Delete()
                    Exit For
                End If
            Next
            ' The filter is a list of DXF group-code/value pairs. Code 0 "insert" keeps block
            ' references, and code 8 keeps the layer Imaliniy. The -4 "<OR" … "OR>" pair accepts
            ' any one of the four block names that follow.
            Dim DRX(7) As Short
            Dim Values(7)

            DRX(0) = 0
            Values(0) = "insert"
            DRX(1) = 8
            Values(1) = Imaliniy
            DRX(2) = -4
            Values(2) = "<OR"
            DRX(3) = 2
            ' The pattern "`*U*" matches anonymous block names beginning with "*U". Dynamic blocks
            ' get such names once their properties change, so the filter still finds them when the
            ' plain name no longer matches.
            Values(3) = "Кабельная линия,`*U*"
            DRX(4) = 2
            Values(4) = "Муфта,`*U*"
            DRX(5) = 2
            Values(5) = "ГНБ,`*U*"
            DRX(6) = 2
            Values(6) = "Труба,`*U*"
            DRX(7) = -4
            Values(7) = "OR>"
            Dim mys = Activdoc.SelectionSets.Add("Dordania")
            ' Mode 5 selects every object in the drawing that passes the filter, with no user
            ' picking.
            mys.Select(5, , , DRX, Values)

            ' The maximum is the total count of selected objects, pipes included, but the bar only
            ' steps for cable lines, couplings and ГНБ.
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = mys.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Every toolbar item is hidden, and then only the progress bar is shown again, even if
            ' the loop hid it as well.
            For counter = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(counter).Visible = False
            Next
            ToolStripProgressBar1.Visible = True

            ' Each row holds one pipe. Column 0 is the handle, 1–2 the insertion X/Y, 3 the
            ' category, 5 the length, 6 the pipe number, 8–9 the start and end points as text,
            ' DISTANCE the text after "#", and 20 the "1"/"0" free flag. A pipe that would go past
            ' row 10000 raises an exception, and the per-pipe handler swallows it, so that pipe is
            ' left out.
            Dim masform(10000, 20) ' массив для совпадающих труб

            ' z counts the filled rows. It grows only after a row is complete, so a pipe that
            ' fails part-way has its row overwritten by the next one.
            Dim z As Integer = 0
            Try
                Dim Ins1(2) As Double
                Dim NewCoord(2) As Double
                ' Pipes are read first because the second pass matches cable lines and couplings
                ' against rows 0 to z-1 of this table.
                For Each xd In mys
                    If xd.ObjectName = "AcDbBlockReference" Then
                        If xd.EffectiveName = "Труба" Then
                            Try
                                ' Hidden pipes never enter the table, so no cable can be matched
                                ' to them.
                                If xd.Visible = False Then
                                    Continue For
                                End If
                                Dim aTT = xd.GetAttributes
                                Dim aFF = xd.GetDynamicBlockProperties
                                Ins1 = xd.Insertionpoint
                                masform(z, 0) = xd.Handle
                                masform(z, 1) = Ins1(0)
                                masform(z, 2) = Ins1(1)


                                ' Dynamic property 5 picks the category. Any value other than
                                ' these seven leaves column 3 empty.
                                If aFF(5).value = "1) На 1 ЛИНИЮ" Or aFF(5).value = "2) На 2 ЛИНИИ" Or aFF(5).value = "3) На 3 ЛИНИИ" Then
                                    masform(z, 3) = "Трубный блок"
                                End If
                                If aFF(5).value = "6) Под дорогой 1 Линия" Or aFF(5).value = "7) Под дорогой 2 Линии" Or aFF(5).value = "8) Под дорогой 3 Линии" Then
                                    masform(z, 3) = "Труба под дорогой"
                                End If
                                If aFF(5).value = "4) С футляром d710" Then
                                    masform(z, 3) = "Труба с футляром"
                                End If

                                ' Format follows the current culture, and Replace forces a comma
                                ' decimal mark. A length of 12.5 becomes "12,50".
                                masform(z, 5) = Format(aFF(0).value, "0.00").Replace(".", ",")
                                masform(z, 6) = aTT(0).TextString
                                Ins1(2) = 0
                                ' The end point is the start point moved by length aFF(0) along
                                ' angle aFF(1), read in radians because Math.Cos expects radians.
                                ' Length 10 at angle 0 from (5, 5) gives (15, 5).
                                NewCoord(0) = Ins1(0) + ((aFF(0).value) * Math.Cos(aFF(1).value))
                                NewCoord(1) = Ins1(1) + ((aFF(0).value) * Math.Sin(aFF(1).value))
                                NewCoord(2) = 0

                                ' Both points are kept as "x; y" text with four decimals. They are
                                ' for display only; the matching below uses columns 1 and 2.
                                masform(z, 8) = Format(Ins1(0), "0.0000") + "; " + Format(Ins1(1), "0.0000")
                                masform(z, 9) = Format(NewCoord(0), "0.0000") + "; " + Format(NewCoord(1), "0.0000")

                                ' A missing seventh attribute only leaves the DISTANCE column
                                ' empty; the row still counts.
                                Try
                                    Dim STMX As String = ""
                                    STMX = aTT(6).TextString
                                    ' Everything up to and including the first "#" is dropped, so
                                    ' "Ø110#2,5" becomes "2,5". With no "#", IndexOf is -1,
                                    ' Remove(0, 0) removes nothing, and the whole text is kept.
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    masform(z, DISTANCE) = STMX
                                Catch ex As Exception

                                End Try
                                ' "1" marks the pipe as free. The matching loops set it to "0"
                                ' once an object claims the pipe.
                                masform(z, 20) = "1"

                                z = z + 1

                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            ' This pass must come after the pipe pass, because each cable, coupling or ГНБ is
            ' matched against the pipes already held in masform. Only exceptions caught inside an
            ' object's own block let the loop go on; any other stops the scan of the remaining
            ' objects, and the user is told.
            Try
                ' The order of objects in the selection set decides which object gets a pipe that
                ' lies under two of them, because the first match consumes it.
                For Each xd In mys
                    If xd.ObjectName = "AcDbBlockReference" Then
                        If xd.EffectiveName = "Кабельная линия" Or xd.EffectiveName = "Муфта" Or xd.EffectiveName = "ГНБ" Then
                            MyObjc = xd

                            ' GoTo 1 jumps to the label on Next, so it acts as Continue For for
                            ' the hidden, unnumbered and duplicate cases.
                            If MyObjc.Visible = False Then
                                GoTo 1
                            End If
                            Dim aT = MyObjc.GetAttributes
                            Dim aF = MyObjc.GetDynamicBlockProperties
                            Dim myInst = MyObjc.Insertionpoint
                            ' The label in attribute 0 supplies the route number and the optional
                            ' section number.
                            TextX = aT(0).TextString
                            Dim matches As MatchCollection = Regex.Matches(TextX, "[0-9]+(\[0-9]+)?") 'поиск номера трассы
                            ' Strings keeps each match in order, so "Л-3.7" gives {"3", "7"},
                            ' which is route 3, section 7. Any numbers after the second are
                            ' ignored.
                            Dim Strings() As String = matches.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray

                            ' The step comes before the unnumbered check, so objects that are
                            ' skipped still advance the bar.
                            ToolStripProgressBar1.PerformStep()
                            ' With no digits in the label there is nothing to index by, and the
                            ' object is skipped.
                            If Strings.Length = 0 Then
                                GoTo 1
                            End If

                            ' A single number means the object belongs to the route as a whole, so
                            ' it is filed under section 200.
                            If Strings.Length = 1 Then
                                ' An already filled slot means two objects share one label. The
                                ' route number is reported, and the second object is not stored.
                                If trassa(CInt(Strings(0)), 200, 0) <> Nothing Then
                                    '200 - трубы в трассе
                                    Sovpadenie(E) = Strings(0)
                                    E = E + 1
                                    GoTo 1
                                End If
                                ' Column 0 is the handle, 1 the insertion point, 2 the attribute
                                ' array and 13 the dynamic property array. The two arrays are
                                ' stored as returned, for later callers to read.
                                trassa(CInt(Strings(0)), 200, 0) = MyObjc.Handle
                                trassa(CInt(Strings(0)), 200, 1) = myInst
                                trassa(CInt(Strings(0)), 200, 2) = aT
                                trassa(CInt(Strings(0)), 200, 13) = aF
                                '3 - тип объекта в трассе (муфта, трасса, труба и пр)
                                trassa(CInt(Strings(0)), 200, 3) = MyObjc.EffectiveName
                                ' Each type keeps its "#" text in a different attribute: 5 for a
                                ' cable line, 20 for a coupling and 7 for ГНБ. The same strip rule
                                ' as in the pipe pass applies.
                                If MyObjc.EffectiveName = "Кабельная линия" Then
                                    Dim STMX As String = ""
                                    STMX = aT(5).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 5) = ""
                                    ' A cable line of layout "15) Точка" gets length 0. Any other
                                    ' layout takes dynamic property 3.
                                    If aF(8).value = "15) Точка" Then
                                        trassa(CInt(Strings(0)), 200, 9) = 0
                                    Else
                                        '9 -длинна кабеля в трассе
                                        trassa(CInt(Strings(0)), 200, 9) = aF(3).value
                                    End If

                                End If


                                ' Only a coupling has a batch name, taken from attribute 5. Its
                                ' length also comes from property 3.
                                If MyObjc.EffectiveName = "Муфта" Then
                                    Dim STMX As String = ""
                                    STMX = aT(20).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 5) = aT(5).TextString
                                    '9 -длинна кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 9) = aF(3).value
                                End If
                                ' ГНБ reads its length from property 4 rather than 3 and never
                                ' takes part in pipe matching, so columns 6, 7, 8 and 12 stay
                                ' empty for it.
                                If MyObjc.EffectiveName = "ГНБ" Then

                                    Dim STMX As String = ""
                                    STMX = aT(7).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 5) = ""
                                    '9 -длинна кабеля в трассе
                                    trassa(CInt(Strings(0)), 200, 9) = aF(4).value
                                End If
                                '11- тип кабеля в трассе
                                trassa(CInt(Strings(0)), 200, 11) = aT(1).TextString

                                ' These collect the matched pipes' lengths, numbers, distances and
                                ' handles as ";"-joined lists, in pipe-table order.
                                Dim NumberTrk As String = ""
                                Dim RazmCBLTRK As String = ""
                                Dim DistTRK As String = ""
                                Dim NumberTrbTRK As String = ""
                                Try

                                    ' Only cable lines and couplings are checked against pipes.
                                    If MyObjc.EffectiveName = "Кабельная линия" Or MyObjc.EffectiveName = "Муфта" Then

                                        Dim MuftaKab(2) As Double
                                        Dim temp(2) As Double

                                        MuftaKab(0) = myInst(0)
                                        MuftaKab(1) = myInst(1)

                                        ' The far end of the object is its insertion point moved
                                        ' by length aF(3) along angle aF(4), in radians.
                                        temp(0) = MuftaKab(0) + ((aF(3).value) * Math.Cos(aF(4).value))
                                        temp(1) = MuftaKab(1) + ((aF(3).value) * Math.Sin(aF(4).value))



                                        Dim A, B, C, p, M1 As Double
                                        Dim l As Integer
                                        l = 0

                                        ' Single-line layouts need a pipe's insertion point to lie
                                        ' on the object's segment itself. Every other layout
                                        ' allows a sideways offset, tested in the Else branch.
                                        If aF(8).value = "1) 1 Линия" Or aF(8).value = "2) 1 Линия с ВОЛС" Then

                                            ' A is the segment length. B and C below are the
                                            ' distances from the pipe point to the far end and to
                                            ' the start.
                                            A = Math.Sqrt(((MuftaKab(0) - temp(0)) * (MuftaKab(0) - temp(0))) + ((MuftaKab(1) - temp(1)) * (MuftaKab(1) - temp(1))))

                                            For i = 0 To (z - 1)
                                                If masform(i, 20) = "1" Then
                                                    B = Math.Sqrt(((masform(i, 1) - temp(0)) * (masform(i, 1) - temp(0))) + ((masform(i, 2) - temp(1)) * (masform(i, 2) - temp(1))))
                                                    C = Math.Sqrt(((MuftaKab(0) - masform(i, 1)) * (MuftaKab(0) - masform(i, 1))) + ((MuftaKab(1) - masform(i, 2)) * (MuftaKab(1) - masform(i, 2))))

                                                    ' A point lies on the segment exactly when B + C =
                                                    ' A, compared to three decimals. For the segment
                                                    ' (0,0)–(10,0), the pipe at (4,0) gives 6 + 4 = 10
                                                    ' and is taken. The pipe at (4,0.1) gives about
                                                    ' 6.0008 + 4.0012 = 10.002 and is rejected.
                                                    If (Format((B + C), "0.000") = Format(A, "0.000")) Then

                                                        ' l switches from 0 to 1 after the first match, so
                                                        ' ";" separators appear only between entries.
                                                        If l = 0 Then
                                                            RazmCBLTRK = masform(i, 5)
                                                        Else
                                                            RazmCBLTRK = RazmCBLTRK + ";" + masform(i, 5)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrbTRK = masform(i, 6)
                                                        Else
                                                            NumberTrbTRK = NumberTrbTRK + ";" + masform(i, 6)
                                                        End If


                                                        If l = 0 Then
                                                            DistTRK = masform(i, DISTANCE)
                                                        Else
                                                            DistTRK = DistTRK + ";" + masform(i, DISTANCE)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrk = masform(i, 0)
                                                        Else
                                                            NumberTrk = NumberTrk + ";" + masform(i, 0)
                                                        End If

                                                        l = 1
                                                        ' Once consumed, the pipe is skipped by every later
                                                        ' cable line or coupling in this call.
                                                        masform(i, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else

                                            ' In this branch the pipe may sit beside the line, up
                                            ' to the width held in dynamic property 24.
                                            A = Math.Sqrt(((MuftaKab(0) - temp(0)) * (MuftaKab(0) - temp(0))) + ((MuftaKab(1) - temp(1)) * (MuftaKab(1) - temp(1))))

                                            For i = 0 To (z - 1)
                                                If masform(i, 20) = "1" Then
                                                    B = Math.Sqrt(((masform(i, 1) - temp(0)) * (masform(i, 1) - temp(0))) + ((masform(i, 2) - temp(1)) * (masform(i, 2) - temp(1))))
                                                    C = Math.Sqrt(((MuftaKab(0) - masform(i, 1)) * (MuftaKab(0) - masform(i, 1))) + ((MuftaKab(1) - masform(i, 2)) * (MuftaKab(1) - masform(i, 2))))
                                                    ' p is the semi-perimeter of the triangle with sides
                                                    ' A, B and C. Heron's formula then gives its area,
                                                    ' and 2·area/A is the pipe point's distance from the
                                                    ' line through the object.
                                                    p = (A + B + C) / 2
                                                    ' Math.Max(0, …) keeps rounding error on nearly
                                                    ' collinear points from producing the square root of
                                                    ' a small negative number. For A = 10 and a pipe at
                                                    ' (4, 0.3), M1 is 0.3, accepted when aF(24) is at
                                                    ' least 0.301.
                                                    M1 = 2 * Math.Sqrt(Math.Max(0, p * (p - A) * (p - B) * (p - C))) / A

                                                    ' Accepts the pipe when its distance to the line,
                                                    ' less 0.001, is within aF(24), and the pipe point
                                                    ' is closer to each end than the cable is long. Both
                                                    ' sides are rounded to 3 decimals and compared as numbers.
                                                    If CDbl(Format(M1 - 0.001, "0.000")) <= CDbl(Format(CDbl(aF(24).value), "0.000")) And (A > B And A > C) Then

                                                        If l = 0 Then
                                                            RazmCBLTRK = masform(i, 5)
                                                        Else
                                                            RazmCBLTRK = RazmCBLTRK + ";" + masform(i, 5)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrbTRK = masform(i, 6)
                                                        Else
                                                            NumberTrbTRK = NumberTrbTRK + ";" + masform(i, 6)
                                                        End If


                                                        If l = 0 Then
                                                            DistTRK = masform(i, DISTANCE)
                                                        Else
                                                            DistTRK = DistTRK + ";" + masform(i, DISTANCE)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrk = masform(i, 0)
                                                        Else
                                                            NumberTrk = NumberTrk + ";" + masform(i, 0)
                                                        End If

                                                        l = 1
                                                        ' The same consumption rule as in the single-line
                                                        ' branch applies.
                                                        masform(i, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try
                                ' Results are written even if the matching threw part-way, so a
                                ' list can hold only the pipes matched before the error, and those
                                ' pipes stay marked as used.
                                trassa(CInt(Strings(0)), 200, 6) = RazmCBLTRK
                                trassa(CInt(Strings(0)), 200, 7) = NumberTrbTRK

                                '8 - расстояние на трубы
                                trassa(CInt(Strings(0)), 200, 8) = DistTRK
                                '12 - номер трубы в трассе
                                trassa(CInt(Strings(0)), 200, 12) = NumberTrk


                                ' maxx tracks the highest route number, whether the object is
                                ' filed under a section or under 200.
                                If CInt(Strings(0)) > maxx Then
                                    maxx = CInt(Strings(0))
                                End If

                            Else
                                ' With two numbers, the slot is [route, section], and a filled
                                ' slot again means a duplicate label.
                                If trassa(CInt(Strings(0)), CInt(Strings(1)), 0) <> Nothing Then
                                    ' The text before the first occurrence of the route number is
                                    ' removed from the label. "Л-3.7" has route "3" at index 2, so
                                    ' "Л-" is removed and "3.7" is reported. If the route number
                                    ' is at index 0, the label is reported whole.
                                    Sovpadenie(E) = If(TextX.IndexOf(Strings(0)) > 0, TextX.Replace(TextX.Substring(0, TextX.IndexOf(Strings(0))), ""), TextX)
                                    E = E + 1
                                    GoTo 1
                                End If
                                ' The columns are filled exactly as in the single-number branch,
                                ' but at [route, section] instead of [route, 200].
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 0) = MyObjc.Handle
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 1) = myInst
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 2) = aT
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 13) = aF
                                '3 - тип объекта в трассе (муфта, трасса, труба и пр)
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 3) = MyObjc.EffectiveName

                                If MyObjc.EffectiveName = "Кабельная линия" Then
                                    Dim STMX As String = ""
                                    STMX = aT(5).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 5) = ""
                                    If aF(8).value = "15) Точка" Then
                                        trassa(CInt(Strings(0)), CInt(Strings(1)), 9) = 0
                                    Else
                                        '9 -длинна кабеля в трассе
                                        trassa(CInt(Strings(0)), CInt(Strings(1)), 9) = aF(3).value
                                    End If
                                End If
                                If MyObjc.EffectiveName = "Муфта" Then
                                    Dim STMX As String = ""
                                    STMX = aT(20).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 5) = aT(5).TextString
                                    '9 -длинна кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 9) = aF(3).value
                                End If
                                If MyObjc.EffectiveName = "ГНБ" Then

                                    Dim STMX As String = ""
                                    STMX = aT(7).TextString
                                    STMX = STMX.Remove(0, STMX.IndexOf("#") + 1)
                                    '4 - типы кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 4) = STMX
                                    '5 - название партии кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 5) = ""
                                    '9 -длинна кабеля в трассе
                                    trassa(CInt(Strings(0)), CInt(Strings(1)), 9) = aF(4).value
                                End If
                                '11- тип кабеля в трассе

                                trassa(CInt(Strings(0)), CInt(Strings(1)), 11) = aT(1).TextString

                                Dim NumberTrk As String = ""
                                Dim RazmCBLTRK As String = ""
                                Dim DistTRK As String = ""
                                Dim NumberTrbTRK As String = ""
                                Try
                                    'номер трубы на которой лежит 
                                    '8 - расстояние на трубы
                                    '12 - номер трубы в трассе
                                    If MyObjc.EffectiveName = "Кабельная линия" Or MyObjc.EffectiveName = "Муфта" Then

                                        ' The matching below repeats the single-number branch step
                                        ' for step, with results going to the section's slot.
                                        Dim MuftaKab(2) As Double
                                        Dim temp(2) As Double

                                        MuftaKab(0) = myInst(0)
                                        MuftaKab(1) = myInst(1)

                                        temp(0) = MuftaKab(0) + ((aF(3).value) * Math.Cos(aF(4).value))
                                        temp(1) = MuftaKab(1) + ((aF(3).value) * Math.Sin(aF(4).value))


                                        Dim A, B, C, p, M1 As Double
                                        Dim l As Integer
                                        l = 0

                                        If aF(8).value = "1) 1 Линия" Or aF(8).value = "2) 1 Линия с ВОЛС" Then


                                            A = Math.Sqrt(((MuftaKab(0) - temp(0)) * (MuftaKab(0) - temp(0))) + ((MuftaKab(1) - temp(1)) * (MuftaKab(1) - temp(1))))

                                            For i = 0 To (z - 1)
                                                If masform(i, 20) = "1" Then
                                                    B = Math.Sqrt(((masform(i, 1) - temp(0)) * (masform(i, 1) - temp(0))) + ((masform(i, 2) - temp(1)) * (masform(i, 2) - temp(1))))
                                                    C = Math.Sqrt(((MuftaKab(0) - masform(i, 1)) * (MuftaKab(0) - masform(i, 1))) + ((MuftaKab(1) - masform(i, 2)) * (MuftaKab(1) - masform(i, 2))))

                                                    If (Format((B + C), "0.000") = Format(A, "0.000")) Then

                                                        If l = 0 Then
                                                            RazmCBLTRK = masform(i, 5)
                                                        Else
                                                            RazmCBLTRK = RazmCBLTRK + ";" + masform(i, 5)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrbTRK = masform(i, 6)
                                                        Else
                                                            NumberTrbTRK = NumberTrbTRK + ";" + masform(i, 6)
                                                        End If


                                                        If l = 0 Then
                                                            DistTRK = masform(i, DISTANCE)
                                                        Else
                                                            DistTRK = DistTRK + ";" + masform(i, DISTANCE)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrk = masform(i, 0)
                                                        Else
                                                            NumberTrk = NumberTrk + ";" + masform(i, 0)
                                                        End If

                                                        l = 1
                                                        masform(i, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else

                                            A = Math.Sqrt(((MuftaKab(0) - temp(0)) * (MuftaKab(0) - temp(0))) + ((MuftaKab(1) - temp(1)) * (MuftaKab(1) - temp(1))))

                                            For i = 0 To (z - 1)
                                                If masform(i, 20) = "1" Then

                                                    B = Math.Sqrt(((masform(i, 1) - temp(0)) * (masform(i, 1) - temp(0))) + ((masform(i, 2) - temp(1)) * (masform(i, 2) - temp(1))))
                                                    C = Math.Sqrt(((MuftaKab(0) - masform(i, 1)) * (MuftaKab(0) - masform(i, 1))) + ((MuftaKab(1) - masform(i, 2)) * (MuftaKab(1) - masform(i, 2))))
                                                    p = (A + B + C) / 2
                                                    M1 = 2 * Math.Sqrt(Math.Max(0, p * (p - A) * (p - B) * (p - C))) / A

                                                    ' The tolerance test is the same as in the
                                                    ' route-wide branch: the offset less 0.001, rounded
                                                    ' to three decimals, against aF(24), and the pipe
                                                    ' point nearer to each end than the object is long.
                                                    If CDbl(Format(M1 - 0.001, "0.000")) <= CDbl(Format(CDbl(aF(24).value), "0.000")) And (A > B And A > C) Then
                                                        If l = 0 Then
                                                            RazmCBLTRK = masform(i, 5)
                                                        Else
                                                            RazmCBLTRK = RazmCBLTRK + ";" + masform(i, 5)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrbTRK = masform(i, 6)
                                                        Else
                                                            NumberTrbTRK = NumberTrbTRK + ";" + masform(i, 6)
                                                        End If


                                                        If l = 0 Then
                                                            DistTRK = masform(i, DISTANCE)
                                                        Else
                                                            DistTRK = DistTRK + ";" + masform(i, DISTANCE)
                                                        End If


                                                        If l = 0 Then
                                                            NumberTrk = masform(i, 0)
                                                        Else
                                                            NumberTrk = NumberTrk + ";" + masform(i, 0)
                                                        End If

                                                        l = 1
                                                        masform(i, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try

                                ' These lists are stored even when empty, so every filed cable
                                ' line, coupling or ГНБ has all four columns set.
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 6) = RazmCBLTRK
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 7) = NumberTrbTRK
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 8) = DistTRK
                                trassa(CInt(Strings(0)), CInt(Strings(1)), 12) = NumberTrk
                                ' The route's 200 slot, column DISTANCE, keeps the highest section
                                ' number seen, as text. For sections 3, 7 and 5 it holds "3", then
                                ' "7", and stays "7".
                                Try
                                    Dim DD As Integer = 1
                                    If trassa(CInt(Strings(0)), 200, DISTANCE) = Nothing Then
                                        DD = Strings(1)
                                        trassa(CInt(Strings(0)), 200, DISTANCE) = Strings(1)
                                    Else
                                        DD = trassa(CInt(Strings(0)), 200, DISTANCE)
                                        ' DD is an Integer, so the stored text is converted before
                                        ' the comparison. A non-numeric value lands in the empty
                                        ' Catch and is left as it is.
                                        If DD < CInt(Strings(1)) Then
                                            trassa(CInt(Strings(0)), 200, DISTANCE) = Strings(1)
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                ' maxx is updated the same way as in the single-number branch.
                                If CInt(Strings(0)) > maxx Then
                                    maxx = CInt(Strings(0))
                                End If
                            End If
                        End If
                    End If
1:
                Next
            Catch ex As Exception
                ' Only exceptions that escape the per-object Try blocks reach here. The rest of
                ' the scan is abandoned, but whatever was already written into trassa, Sovpadenie
                ' and maxx stays.
                MsgBox("Не удалось прочитать участки трассы: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

        Catch ex As Exception

        End Try
    End Sub

End Class
