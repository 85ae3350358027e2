' Builds route data from the drawing's current pick-first selection in two passes. The first pass
' copies every visible pipe block into the local table Massiv. The second files each visible
' cable, coupling and ГНБ block on layer Imaliniy into trassa, keyed by the numbers in its address
' attribute. Cable and coupling blocks also collect the pipes lying on or near their straight
' segment, and a claimed pipe is not offered to later blocks, so the pipe pass must finish first
' and selection order decides ownership. Numbers already taken are listed in Sovpadenie, and maxx
' is raised to the highest route number seen.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Management
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.IO.Compression
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' trassa is indexed as (route number, section number, field). Section index 200 holds a block
    ''' whose address carries a single number. Sovpadenie is written from index 0 on every call.
    ''' maxx is only ever raised, so the caller's starting value acts as a floor.
    ''' </summary>
    Sub MASSIVvib(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object)
        ' This outer Try has an empty Catch, so any failure outside the inner handlers ends the
        ' method silently. An example is a document whose selection cannot be read.
        Try
            Dim ent As Object = Nothing
            Dim ent_block As Object = Nothing
            Dim adress As String = ""
            Dim nom As Integer = 0
            ToolStripProgressBar1.Minimum = 0
            ' Maximum is the whole selection count, but the bar only steps for visible pipes and
            ' visible target blocks. With other blocks in the selection, the bar stops short of
            ' full.
            ToolStripProgressBar1.Maximum = Activdoc.PickfirstSelectionSet.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' Hides every ToolStrip1 item. The progress bar is shown only afterwards, so it stays
            ' visible even if it is one of those items.
            For i = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items.Item(i).Visible = False
            Next
            ToolStripProgressBar1.Visible = True

            ' Each pipe gets one row. Column 0 is the handle, 1 and 2 the insertion X and Y, 3 the
            ' pipe kind, 5 the length text, 6 attribute 0, 8 and 9 the start and end point text,
            ' DISTANCE the value after "#", and 20 the availability flag. Rows run from 0 to
            ' 10000. A pipe beyond that fails inside the per-pipe Try and is dropped, as are all
            ' later pipes.
            Dim Massiv(10000, 20) As Object
            ' Count of stored pipes, and also the next free row of Massiv.
            Dim schetchik As Integer = 0

            Try
                Dim Insert_point(2) As Double
                Dim Insert_point_T(2) As Double
                '--------------------------------------------------------------------------------------------------------------------
                '--------------------------------------------------------------------------------------------------------------------

                For i = 0 To Activdoc.PickfirstSelectionSet.Count - 1

                    ent = Activdoc.PickfirstSelectionSet.Item(i)
                    ent_block = ent

                    ' Pipes are taken from any layer; only the cable pass below filters by
                    ' Imaliniy.
                    If ent_block.ObjectName = "AcDbBlockReference" Then
                        If ent_block.EffectiveName = "Труба" Then

                            Try
                                ' Hidden pipes are skipped before the progress step, so they
                                ' neither advance the bar nor enter Massiv.
                                If ent_block.Visible = False Then Continue For
                                ToolStripProgressBar1.PerformStep()

                                Dim attributes = ent_block.GetAttributes
                                Dim Props = ent_block.GetDynamicBlockProperties()
                                Insert_point = ent_block.Insertionpoint

                                Massiv(schetchik, 0) = ent_block.Handle
                                Massiv(schetchik, 1) = Insert_point(0)
                                Massiv(schetchik, 2) = Insert_point(1)
                                ' Column 3 is set only for the listed choices of property 5. Any
                                ' other choice leaves it empty.
                                If Props(5).value = "1) На 1 ЛИНИЮ" Or Props(5).value = "2) На 2 ЛИНИИ" Or Props(5).value = "3) На 3 ЛИНИИ" Then Massiv(schetchik, 3) = "Трубный блок"
                                If Props(5).value = "6) Под дорогой 1 Линия" Or Props(5).value = "7) Под дорогой 2 Линии" Or Props(5).value = "8) Под дорогой 3 Линии" Then Massiv(schetchik, 3) = "Труба под дорогой"
                                If Props(5).value = "4) С футляром d710" Then Massiv(schetchik, 3) = "Труба с футляром"
                                ' The decimal mark is forced to a comma whatever the culture. A
                                ' length of 12.3 is stored as "12,30".
                                Massiv(schetchik, 5) = Format(Props(0).value, "0.00").Replace(".", ",") ' Длина
                                Massiv(schetchik, 6) = attributes(0).TextString
                                Insert_point(2) = 0
                                ' The end point lies at length Props(0) along angle Props(1), read
                                ' in radians. An insertion at (100, 50) with length 6 and angle 0
                                ' gives (106, 50).
                                Insert_point_T(0) = Insert_point(0) + Props(0).value * Math.Cos(Props(1).value)
                                Insert_point_T(1) = Insert_point(1) + Props(0).value * Math.Sin(Props(1).value)
                                Insert_point_T(2) = 0
                                Massiv(schetchik, 8) = Format(Insert_point(0), "0.0000") & "; " & Format(Insert_point(1), "0.0000") 'точка вставки блокатрубы1
                                Massiv(schetchik, 9) = Format(Insert_point_T(0), "0.0000") & "; " & Format(Insert_point_T(1), "0.0000") 'конечная точка блока трубы

                                ' A missing or unreadable attribute 6 only leaves the DISTANCE
                                ' cell empty. The pipe is still stored and can be matched.
                                Try
                                    Dim str1 As String = ""
                                    str1 = attributes(6).TextString
                                    ' Keeps the text after the first "#", so "L#3" becomes "3".
                                    ' Without a "#", IndexOf gives -1, Remove(0, 0) removes
                                    ' nothing, and the whole text is kept.
                                    str1 = str1.Remove(0, str1.IndexOf("#") + 1)
                                    Massiv(schetchik, DISTANCE) = str1
                                Catch ex As Exception

                                End Try
                                ' "1" marks a pipe that no cable or coupling has claimed yet. The
                                ' matching loops below only look at rows carrying this flag.
                                Massiv(schetchik, 20) = "1"
                                schetchik = schetchik + 1
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            '--------------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------------
            Try
                ' The pipe pass must finish before this one, because every cable scans the whole
                ' of Massiv. The only catch for this loop wraps the whole For. Any exception
                ' outside the inner Try blocks therefore stops the scan of all remaining selected
                ' blocks, and the user is told. Examples are an address with no digits, a missing
                ' attribute index, or a route number outside trassa's bounds.
                For i = 0 To Activdoc.PickfirstSelectionSet.Count - 1

                    ent = Activdoc.PickfirstSelectionSet.Item(i)
                    ent_block = ent

                    ' Only blocks on the layer passed as Imaliniy are filed into trassa.
                    If ent_block.ObjectName = "AcDbBlockReference" And ent_block.Layer = Imaliniy Then
                        If ent_block.EffectiveName = "Кабельная линия" Or ent_block.EffectiveName = "Муфта" Or ent_block.EffectiveName = "ГНБ" Then

                            ' Hidden blocks are left out entirely and do not advance the progress
                            ' bar.
                            If ent_block.Visible = False Then

                            Else
                                ent = ent_block
                                Dim attributes = ent.GetAttributes
                                Dim Props = ent.GetDynamicBlockProperties()
                                Dim Insert_point = ent.Insertionpoint

                                ' Attribute 0 holds the address whose numbers decide where the
                                ' block is filed.
                                adress = attributes(0).TextString

                                ' Each match is a run of digits, so an address such as "Л5.3"
                                ' yields "5" and "3", and "Л7" yields only "7".
                                Dim matches = From M As Match In Regex.Matches(adress, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                Dim str = matches.ToArray


                                ToolStripProgressBar1.PerformStep()


                                ' A single number files the block as the whole route at section
                                ' slot 200. Any other count takes the first two numbers as route
                                ' and section.
                                If str.Length = 1 Then
                                    ' A handle already in the slot means an earlier block in the
                                    ' selection had the same number. That earlier block keeps the
                                    ' slot, and this number is recorded in Sovpadenie.
                                    If trassa(CInt(str(0)), 200, 0) <> Nothing Then
                                        Sovpadenie(nom) = str(0)
                                        nom = nom + 1
                                    Else

                                        ' Fields 0 to 3 and 13 keep the handle and the insertion
                                        ' point, attribute and property objects as read, plus the
                                        ' block name, for use after this method.
                                        trassa(CInt(str(0)), 200, 0) = ent.Handle
                                        trassa(CInt(str(0)), 200, 1) = Insert_point
                                        trassa(CInt(str(0)), 200, 2) = attributes
                                        trassa(CInt(str(0)), 200, 13) = Props
                                        trassa(CInt(str(0)), 200, 3) = ent_block.EffectiveName
                                        ' Field 4 is the text after "#" in the mark attribute,
                                        ' which is attribute 5 for a cable, 20 for a coupling and
                                        ' 7 for ГНБ. Field 5 is filled only for a coupling. Field
                                        ' 9 takes property 3, or property 4 for ГНБ.
                                        If ent_block.EffectiveName = "Кабельная линия" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(5).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), 200, 4) = maarka
                                            trassa(CInt(str(0)), 200, 5) = ""
                                            trassa(CInt(str(0)), 200, 9) = Props(3).value
                                        End If
                                        If ent_block.EffectiveName = "Муфта" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(20).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), 200, 4) = maarka
                                            trassa(CInt(str(0)), 200, 5) = attributes(5).TextString
                                            trassa(CInt(str(0)), 200, 9) = Props(3).value
                                        End If
                                        If ent_block.EffectiveName = "ГНБ" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(7).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), 200, 4) = maarka
                                            trassa(CInt(str(0)), 200, 5) = ""
                                            trassa(CInt(str(0)), 200, 9) = Props(4).value
                                        End If
                                        ' Attribute 1 is stored in field 11 for all three block
                                        ' types.
                                        trassa(CInt(str(0)), 200, 11) = attributes(1).TextString

                                        Dim lenmark_str As String = ""
                                        Dim diametr_str As String = ""
                                        Dim distance_str As String = ""
                                        Dim handle_str As String = ""
                                        ' If matching throws, the strings gathered so far are
                                        ' still written below. Pipes already flagged "0" stay
                                        ' claimed.
                                        Try
                                            ' ГНБ blocks take no pipes, so their fields 6, 7, 8
                                            ' and 12 end up as empty strings.
                                            If ent_block.EffectiveName = "Кабельная линия" Or ent_block.EffectiveName = "Муфта" Then
                                                Dim Insert_point_kab(2) As Double
                                                Insert_point_kab(0) = Insert_point(0)
                                                Insert_point_kab(1) = Insert_point(1)
                                                Dim Insert_point_T(2) As Double
                                                ' Cable end point, using length Props(3) along angle
                                                ' Props(4). The segment from the insertion point to
                                                ' this end is what pipes are tested against.
                                                Insert_point_T(0) = Insert_point_kab(0) + Props(3).value * Math.Cos(Props(4).value)
                                                Insert_point_T(1) = Insert_point_kab(1) + Props(3).value * Math.Sin(Props(4).value)


                                                ' 0 until the first pipe is found. The first pipe's
                                                ' values start each list and later pipes are
                                                ' appended after a ";".
                                                Dim flag_kab = 0
                                                ' For these single-line choices, a pipe's insertion
                                                ' point must lie on the cable segment itself.
                                                If Props(8).value = "1) 1 Линия" Or Props(8).value = "2) 1 Линия с ВОЛС" Then
                                                    Dim a, b, c As Double
                                                    ' c is the cable length. a and b are the distances
                                                    ' from the pipe's insertion point to the cable's end
                                                    ' and start.
                                                    c = Sqrt((Insert_point_kab(0) - Insert_point_T(0)) * (Insert_point_kab(0) - Insert_point_T(0)) + (Insert_point_kab(1) - Insert_point_T(1)) * (Insert_point_kab(1) - Insert_point_T(1)))
                                                    For j = 0 To schetchik - 1
                                                        If Massiv(j, 20) = "1" Then
                                                            a = Sqrt((Massiv(j, 1) - Insert_point_T(0)) * (Massiv(j, 1) - Insert_point_T(0)) + (Massiv(j, 2) - Insert_point_T(1)) * (Massiv(j, 2) - Insert_point_T(1)))
                                                            b = Sqrt((Insert_point_kab(0) - Massiv(j, 1)) * (Insert_point_kab(0) - Massiv(j, 1)) + (Insert_point_kab(1) - Massiv(j, 2)) * (Insert_point_kab(1) - Massiv(j, 2)))
                                                            ' On-segment test: a + b equals c to three decimals.
                                                            ' For a cable (0,0)-(10,0) and a pipe at (4,0), a =
                                                            ' 6, b = 4 and both sides give "10.000". A pipe at
                                                            ' (4,1) gives about 10.403 and is rejected.
                                                            If Format(a + b, "0.000") = Format(c, "0.000") Then
                                                                If flag_kab = 0 Then
                                                                    lenmark_str = Massiv(j, 5)
                                                                Else
                                                                    lenmark_str = lenmark_str + ";" + Massiv(j, 5)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    diametr_str = Massiv(j, 6)
                                                                Else
                                                                    diametr_str = diametr_str + ";" + Massiv(j, 6)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    distance_str = Massiv(j, DISTANCE)
                                                                Else
                                                                    distance_str = distance_str + ";" + Massiv(j, DISTANCE)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    handle_str = Massiv(j, 0)
                                                                Else
                                                                    handle_str = handle_str + ";" + Massiv(j, 0)
                                                                End If
                                                                flag_kab = 1
                                                                ' Claims the pipe so no later block in this call can
                                                                ' take it.
                                                                Massiv(j, 20) = "0"
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    ' For other choices, pipes may sit beside the cable,
                                                    ' up to the offset held in property 24.
                                                    Dim a, b, S, page, c As Double
                                                    c = Sqrt((Insert_point_kab(0) - Insert_point_T(0)) * (Insert_point_kab(0) - Insert_point_T(0)) + (Insert_point_kab(1) - Insert_point_T(1)) * (Insert_point_kab(1) - Insert_point_T(1)))
                                                    For j = 0 To schetchik - 1
                                                        If Massiv(j, 20) = "1" Then
                                                            a = Sqrt((Massiv(j, 1) - Insert_point_T(0)) * (Massiv(j, 1) - Insert_point_T(0)) + (Massiv(j, 2) - Insert_point_T(1)) * (Massiv(j, 2) - Insert_point_T(1)))
                                                            b = Sqrt((Insert_point_kab(0) - Massiv(j, 1)) * (Insert_point_kab(0) - Massiv(j, 1)) + (Insert_point_kab(1) - Massiv(j, 2)) * (Insert_point_kab(1) - Massiv(j, 2)))
                                                            page = (c + a + b) / 2
                                                            ' Heron's formula gives the triangle area, and 2 ×
                                                            ' area / c is the pipe point's perpendicular
                                                            ' distance from the cable line. Max(0, …) keeps
                                                            ' rounding on nearly collinear points from feeding
                                                            ' Sqrt a small negative.
                                                            S = 2 * Sqrt(Max(0, page * (page - c) * (page - a) * (page - b))) / c

                                                            ' The distance less 0.001 must not exceed the
                                                            ' rounded offset, and c must exceed both a and b,
                                                            ' which rejects points well past either end. For a
                                                            ' cable (0,0)-(10,0), a pipe at (4, 0.3) and an
                                                            ' offset of 0.5, S = 0.3 and a ≈ 6.007, b ≈ 4.011,
                                                            ' so it matches. A zero-length cable can never pass
                                                            ' c > a.
                                                            If Math.Round(S - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(Props(24).value), 3, MidpointRounding.AwayFromZero) And c > a And c > b Then
                                                                If flag_kab = 0 Then
                                                                    lenmark_str = Massiv(j, 5)
                                                                Else
                                                                    lenmark_str = lenmark_str + ";" + Massiv(j, 5)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    diametr_str = Massiv(j, 6)
                                                                Else
                                                                    diametr_str = diametr_str + ";" + Massiv(j, 6)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    distance_str = Massiv(j, DISTANCE)
                                                                Else
                                                                    distance_str = distance_str + ";" + Massiv(j, DISTANCE)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    handle_str = Massiv(j, 0)
                                                                Else
                                                                    handle_str = handle_str + ";" + Massiv(j, 0)
                                                                End If
                                                                flag_kab = 1

                                                                Massiv(j, 20) = "0"
                                                            End If

                                                        End If

                                                    Next
                                                End If

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' Lengths, diameters, DISTANCE values and pipe handles are
                                        ' written as parallel ";" lists in matching order. They
                                        ' are empty strings when no pipe matched.
                                        trassa(CInt(str(0)), 200, 6) = lenmark_str
                                        trassa(CInt(str(0)), 200, 7) = diametr_str
                                        trassa(CInt(str(0)), 200, 8) = distance_str
                                        trassa(CInt(str(0)), 200, 12) = handle_str

                                        ' maxx follows the largest route number seen, whether the
                                        ' block was filed whole or by section.
                                        If CInt(str(0)) > maxx Then
                                            maxx = CInt(str(0))

                                        End If
                                    End If
                                Else
                                    ' Two or more numbers key the block by route and section. Any
                                    ' numbers after the second are ignored.
                                    If trassa(CInt(str(0)), CInt(str(1)), 0) <> Nothing Then
                                        ' For a duplicate, the address is recorded from its first
                                        ' number onward, so "Л5.3" is recorded as "5.3".
                                        Sovpadenie(nom) = adress.Substring(adress.IndexOf(str(0)))
                                        nom = nom + 1
                                    Else

                                        ' Same field layout as the single-number case, stored at
                                        ' the section index instead of 200.
                                        trassa(CInt(str(0)), CInt(str(1)), 0) = ent.Handle
                                        trassa(CInt(str(0)), CInt(str(1)), 1) = Insert_point
                                        trassa(CInt(str(0)), CInt(str(1)), 2) = attributes
                                        trassa(CInt(str(0)), CInt(str(1)), 13) = Props
                                        trassa(CInt(str(0)), CInt(str(1)), 3) = ent_block.EffectiveName
                                        If ent_block.EffectiveName = "Кабельная линия" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(5).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), CInt(str(1)), 4) = maarka
                                            trassa(CInt(str(0)), CInt(str(1)), 5) = ""
                                            trassa(CInt(str(0)), CInt(str(1)), 9) = Props(3).value
                                        End If
                                        If ent_block.EffectiveName = "Муфта" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(20).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), CInt(str(1)), 4) = maarka
                                            trassa(CInt(str(0)), CInt(str(1)), 5) = attributes(5).TextString
                                            trassa(CInt(str(0)), CInt(str(1)), 9) = Props(3).value
                                        End If
                                        If ent_block.EffectiveName = "ГНБ" Then
                                            Dim maarka As String = ""
                                            maarka = attributes(7).TextString
                                            maarka = maarka.Remove(0, maarka.IndexOf("#") + 1)
                                            trassa(CInt(str(0)), CInt(str(1)), 4) = maarka
                                            trassa(CInt(str(0)), CInt(str(1)), 5) = ""
                                            trassa(CInt(str(0)), CInt(str(1)), 9) = Props(4).value
                                        End If
                                        trassa(CInt(str(0)), CInt(str(1)), 11) = attributes(1).TextString

                                        Dim lenmark_str As String = ""
                                        Dim diametr_str As String = ""
                                        Dim distance_str As String = ""
                                        Dim handle_str As String = ""
                                        ' Same pipe matching as above. Whole-route and section
                                        ' blocks draw on one pool of unclaimed pipes, so whichever
                                        ' comes first in the selection wins a shared pipe.
                                        Try
                                            If ent_block.EffectiveName = "Кабельная линия" Or ent_block.EffectiveName = "Муфта" Then
                                                Dim Insert_point_kab(2) As Double
                                                Insert_point_kab(0) = Insert_point(0)
                                                Insert_point_kab(1) = Insert_point(1)
                                                Dim Insert_point_T(2) As Double
                                                Insert_point_T(0) = Insert_point_kab(0) + Props(3).value * Math.Cos(Props(4).value)
                                                Insert_point_T(1) = Insert_point_kab(1) + Props(3).value * Math.Sin(Props(4).value)


                                                Dim flag_kab = 0
                                                If Props(8).value = "1) 1 Линия" Or Props(8).value = "2) 1 Линия с ВОЛС" Then
                                                    Dim a, b, c As Double
                                                    c = Sqrt((Insert_point_kab(0) - Insert_point_T(0)) * (Insert_point_kab(0) - Insert_point_T(0)) + (Insert_point_kab(1) - Insert_point_T(1)) * (Insert_point_kab(1) - Insert_point_T(1)))
                                                    For j = 0 To schetchik - 1
                                                        If Massiv(j, 20) = "1" Then
                                                            a = Sqrt((Massiv(j, 1) - Insert_point_T(0)) * (Massiv(j, 1) - Insert_point_T(0)) + (Massiv(j, 2) - Insert_point_T(1)) * (Massiv(j, 2) - Insert_point_T(1)))
                                                            b = Sqrt((Insert_point_kab(0) - Massiv(j, 1)) * (Insert_point_kab(0) - Massiv(j, 1)) + (Insert_point_kab(1) - Massiv(j, 2)) * (Insert_point_kab(1) - Massiv(j, 2)))
                                                            If Format(a + b, "0.000") = Format(c, "0.000") Then
                                                                If flag_kab = 0 Then
                                                                    lenmark_str = Massiv(j, 5)
                                                                Else
                                                                    lenmark_str = lenmark_str + ";" + Massiv(j, 5)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    diametr_str = Massiv(j, 6)
                                                                Else
                                                                    diametr_str = diametr_str + ";" + Massiv(j, 6)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    distance_str = Massiv(j, DISTANCE)
                                                                Else
                                                                    distance_str = distance_str + ";" + Massiv(j, DISTANCE)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    handle_str = Massiv(j, 0)
                                                                Else
                                                                    handle_str = handle_str + ";" + Massiv(j, 0)
                                                                End If
                                                                flag_kab = 1
                                                                Massiv(j, 20) = "0"
                                                            End If
                                                        End If
                                                    Next
                                                Else
                                                    Dim a, b, S, page, c As Double
                                                    c = Sqrt((Insert_point_kab(0) - Insert_point_T(0)) * (Insert_point_kab(0) - Insert_point_T(0)) + (Insert_point_kab(1) - Insert_point_T(1)) * (Insert_point_kab(1) - Insert_point_T(1)))
                                                    For j = 0 To schetchik - 1
                                                        If Massiv(j, 20) = "1" Then
                                                            a = Sqrt((Massiv(j, 1) - Insert_point_T(0)) * (Massiv(j, 1) - Insert_point_T(0)) + (Massiv(j, 2) - Insert_point_T(1)) * (Massiv(j, 2) - Insert_point_T(1)))
                                                            b = Sqrt((Insert_point_kab(0) - Massiv(j, 1)) * (Insert_point_kab(0) - Massiv(j, 1)) + (Insert_point_kab(1) - Massiv(j, 2)) * (Insert_point_kab(1) - Massiv(j, 2)))
                                                            page = (c + a + b) / 2
                                                            S = 2 * Sqrt(Max(0, page * (page - c) * (page - a) * (page - b))) / c

                                                            If Math.Round(S - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(Props(24).value), 3, MidpointRounding.AwayFromZero) And c > a And c > b Then
                                                                If flag_kab = 0 Then
                                                                    lenmark_str = Massiv(j, 5)
                                                                Else
                                                                    lenmark_str = lenmark_str + ";" + Massiv(j, 5)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    diametr_str = Massiv(j, 6)
                                                                Else
                                                                    diametr_str = diametr_str + ";" + Massiv(j, 6)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    distance_str = Massiv(j, DISTANCE)
                                                                Else
                                                                    distance_str = distance_str + ";" + Massiv(j, DISTANCE)
                                                                End If
                                                                If flag_kab = 0 Then
                                                                    handle_str = Massiv(j, 0)
                                                                Else
                                                                    handle_str = handle_str + ";" + Massiv(j, 0)
                                                                End If
                                                                flag_kab = 1

                                                                Massiv(j, 20) = "0"
                                                            End If

                                                        End If

                                                    Next
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        trassa(CInt(str(0)), CInt(str(1)), 6) = lenmark_str
                                        trassa(CInt(str(0)), CInt(str(1)), 7) = diametr_str
                                        trassa(CInt(str(0)), CInt(str(1)), 8) = distance_str
                                        trassa(CInt(str(0)), CInt(str(1)), 12) = handle_str
                                        ' The route's slot 200, in the DISTANCE column, keeps the
                                        ' largest section number seen for that route. This shares
                                        ' the slot with any single-number record filed above.
                                        ' Sections 5.1, 5.3 and 5.2 leave "3" there.
                                        Try
                                            Dim is_distance = 1
                                            ' The first section seen for a route stores its number
                                            ' as is. Later sections replace it only when larger,
                                            ' and a failed conversion is swallowed here.
                                            If trassa(CInt(str(0)), 200, DISTANCE) = Nothing Then
                                                is_distance = CInt(str(1))
                                                trassa(CInt(str(0)), 200, DISTANCE) = str(1)
                                            Else
                                                is_distance = CInt(trassa(CInt(str(0)), 200, DISTANCE))
                                                If is_distance < CInt(str(1)) Then
                                                    trassa(CInt(str(0)), 200, DISTANCE) = str(1)
                                                End If

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' Section blocks also raise maxx, so a route known only by
                                        ' its sections still counts.
                                        If CInt(str(0)) > maxx Then
                                            maxx = CInt(str(0))

                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Не удалось прочитать участки трассы: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class
