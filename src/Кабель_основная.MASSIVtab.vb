' Fills DataGridView2 with one row per visible cable-line, "Муфта" and "ГНБ" block reference on
' one layer of the active CAD drawing, then sorts the rows. MASSIVtab builds a named selection set
' filtered by layer and block name and walks it twice. The first pass records every visible
' "Труба" block in the local table mas_pipe. The second pass writes the grid rows and attaches to
' each cable line or "Муфта" the pipes whose insertion point lies on or close to its segment.
' Errors are caught and ignored at several levels, so a failing block either loses its own data
' or, if it fails outside the inner Try blocks, ends that pass early.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Security.AccessControl
Imports System.Text.RegularExpressions
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form
#Region "Pipe"

#Region "Label Coord"
    Public Sub MASSIVtab(ByVal Imaliniy As String)
        ' Anything that throws outside the inner Try blocks ends the whole method with no message,
        ' including the selection setup and the final SORTIROVCA call.
        Try
            Dim ent As Object = Nothing
            Dim linestring As String = ""
            Dim kl As Integer = 0
            Dim groupObj As Object
            ' A selection set named "Sokol7" left over from an earlier call must be deleted first,
            ' because SelectionSets.Add fails when the name already exists.
            For Each groupObj In Activdoc.SelectionSets
                If groupObj.Name = "Sokol7" Then
                    groupObj.Delete()
                    Exit For
                End If
            Next
            ' vt1 holds DXF group codes and vd1 the matching values. Code 0 limits entities to
            ' block inserts and code 8 to the layer named by Imaliniy. The -4 pairs "<OR" and
            ' "OR>" wrap the four code-2 block-name tests, so a block must match one of those
            ' names.
            Dim vt1(7) As Short
            Dim vd1(7) As Object
            Dim ss As Object
            vt1(0) = 0 : vd1(0) = "insert"
            vt1(1) = 8 : vd1(1) = Imaliniy
            vt1(2) = -4 : vd1(2) = "<OR"
            ' In each name pattern the comma separates alternatives, and "`*U*" matches anonymous
            ' names that begin with "*U", which dynamic blocks take once their properties change.
            ' The real name is therefore checked later through EffectiveName.
            vt1(3) = 2 : vd1(3) = "Кабельная линия,`*U*"
            vt1(4) = 2 : vd1(4) = "Муфта,`*U*"
            vt1(5) = 2 : vd1(5) = "ГНБ,`*U*"
            vt1(6) = 2 : vd1(6) = "Труба,`*U*"
            vt1(7) = -4 : vd1(7) = "OR>"
            ss = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 selects from the whole drawing, keeping only entities that pass the filter
            ' built above.
            ss.Select(5, , , vt1, vd1)
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Every ToolStrip1 item is hidden while the method runs, and the progress bar is made
            ' visible only after this loop.
            For j = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(j).Visible = False
            Next

            ToolStripProgressBar1.Visible = True
            ' Each of the two passes below calls PerformStep once per selected entity.
            ToolStripProgressBar1.Maximum = ss.Count * 3
            ' Setting RowCount to 0 clears the grid, so each call rebuilds it from the drawing.
            DataGridView2.RowCount = 0

            ' Each row of mas_pipe holds one pipe. Column 0 is the handle, 1 and 2 are the
            ' insertion X and Y, 3 is the pipe kind, 5 is the formatted property 0, 6 is attribute
            ' 0, 8 and 9 are the start and end points as text, column DISTANCE is the attribute 6
            ' suffix, and 20 is the "still free" flag. Rows run from 0 to 10000, so a further pipe
            ' throws in its own Try and is skipped.
            Dim mas_pipe(10000, 20) As Object
            Dim kol As Integer = 0

            Try
                Dim xm#() = New Double(2) {}
                Dim yd#() = New Double(2) {}
                Dim oEnt As Object
                ' The first pass collects pipes only. It must finish before the second pass, which
                ' matches cable segments against mas_pipe.
                For Each oEnt In ss
                    ToolStripProgressBar1.PerformStep()
                    If oEnt.ObjectName = "AcDbBlockReference" Then
                        If oEnt.EffectiveName = "Труба" Then
                            If oEnt.Visible = False Then Continue For
                            Try
                                Dim oAtrs5 = oEnt.GetAttributes
                                Dim oDynBlkProperties5 = oEnt.GetDynamicBlockProperties
                                xm = oEnt.Insertionpoint

                                mas_pipe(kol, 0) = oEnt.Handle
                                mas_pipe(kol, 1) = xm(0)
                                mas_pipe(kol, 2) = xm(1)
                                ' Dynamic property 5 decides column 3. Any value outside these
                                ' seven leaves column 3 as Nothing.
                                If oDynBlkProperties5(5).value = "1) На 1 ЛИНИЮ" Or oDynBlkProperties5(5).value = "2) На 2 ЛИНИИ" Or oDynBlkProperties5(5).value = "3) На 3 ЛИНИИ" Then mas_pipe(kol, 3) = "Трубный блок"
                                If oDynBlkProperties5(5).value = "6) Под дорогой 1 Линия" Or oDynBlkProperties5(5).value = "7) Под дорогой 2 Линии" Or oDynBlkProperties5(5).value = "8) Под дорогой 3 Линии" Then mas_pipe(kol, 3) = "Труба под дорогой"
                                If oDynBlkProperties5(5).value = "4) С футляром d710" Then mas_pipe(kol, 3) = "Труба с футляром"
                                ' Property 0 is formatted to two decimals with a decimal comma.
                                ' For example, 0.11 becomes "0,11".
                                mas_pipe(kol, 5) = Format(oDynBlkProperties5(0).value, "0.00").Replace(".", ",") 'Диаметор
                                mas_pipe(kol, 6) = oAtrs5(0).TextString 'Название 1 абзац
                                xm(2) = 0
                                ' The end point is the insertion point moved by length property 0
                                ' along angle property 1, in radians. Insertion (10, 20) with
                                ' length 5 and angle 0 gives (15, 20).
                                yd(0) = xm(0) + (oDynBlkProperties5(0).value * Math.Cos(oDynBlkProperties5(1).value))
                                yd(1) = xm(1) + (oDynBlkProperties5(0).value * Math.Sin(oDynBlkProperties5(1).value))
                                yd(2) = 0
                                mas_pipe(kol, 8) = Format(xm(0), "0.0000") + "; " + Format(xm(1), "0.0000")
                                mas_pipe(kol, 9) = Format(yd(0), "0.0000") + "; " + Format(yd(1), "0.0000")
                                Try
                                    Dim diametr As String = ""
                                    diametr = oAtrs5(6).TextString
                                    ' When there is no '#', IndexOf returns -1 and Remove(0, 0)
                                    ' keeps the whole text. "ab#cd" becomes "cd". A failure here
                                    ' only leaves column DISTANCE empty.
                                    diametr = diametr.Remove(0, diametr.IndexOf("#") + 1)
                                    mas_pipe(kol, DISTANCE) = diametr
                                Catch ex1 As Exception

                                End Try
                                ' "1" marks the pipe as not yet attached. The second pass sets it
                                ' to "0" once a segment claims it.
                                mas_pipe(kol, 20) = "1"
                                ' kol advances only after all the writes above succeed. If a pipe
                                ' throws earlier, its partly written row is overwritten by the
                                ' next pipe.
                                kol = kol + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' The second pass adds one grid row per visible cable line, "Муфта" or "ГНБ". Rows
                ' are added inside the inner Try, so a block that throws before
                ' DataGridView2.Rows.Add gets no row.
                For Each oEnt As Object In ss


                    ToolStripProgressBar1.PerformStep()

                    If oEnt.ObjectName = "AcDbBlockReference" Then
                        ent = oEnt
                        Dim xm#() = New Double(2) {}
                        Dim yd#() = New Double(2) {}
                        If oEnt.EffectiveName = "Кабельная линия" Or oEnt.EffectiveName = "Муфта" Or oEnt.EffectiveName = "ГНБ" Then

                            If oEnt.Visible = False Then Continue For

                            Dim oAtrs6 = ent.GetAttributes
                            Dim oDynBlkProperties6 = ent.GetDynamicBlockProperties
                            Dim orig As Object = ent.Insertionpoint

                            Try
                                linestring = oAtrs6(0).TextString
                                ' Each run of digits in attribute 0 becomes one element, so a
                                ' label with the digit runs "12" and "3" yields two elements.
                                Dim findLines() As String = (From M As Match In Regex.Matches(linestring, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                DataGridView2.Rows.Add()
                                DataGridView2(0, DataGridView2.RowCount - 1).Value = ent.Handle
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = linestring
                                ' Column 3 is a numeric sort key. One number n gives n × 10000, so
                                ' "5" gives 50000. Two numbers a and b give a × 10000 + b, so "12"
                                ' and "3" give 120003.
                                If findLines.Length = 1 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(findLines(0)) * 10000

                                End If
                                If findLines.Length = 2 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(findLines(0)) * 10000 + CDbl(findLines(1))
                                End If
                                ' A label with no digit runs or more than two is shown as "-//-"
                                ' and gets the key 900000000, which sorts it after the numbered
                                ' rows.
                                If findLines.Length <> 1 And findLines.Length <> 2 Then
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If
                                DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                'Кабельная линия
                                If oEnt.EffectiveName = "Кабельная линия" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = oEnt.EffectiveName

                                    ' The "15) Точка" kind records a length of "0". Every other
                                    ' kind shows dynamic property 3.
                                    If oDynBlkProperties6(8).value = "15) Точка" Then
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(oDynBlkProperties6(3).value)
                                    End If

                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = oAtrs6(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = oAtrs6(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = oAtrs6(4).TextString

                                    xm = ent.Insertionpoint : xm(2) = 0
                                    ' For "Кабельная линия", property 3 is the length and property
                                    ' 4 the angle. Pipe matching below uses these same xm and yd
                                    ' values.
                                    yd(0) = xm(0) + (oDynBlkProperties6(3).value * Math.Cos(oDynBlkProperties6(4).value))
                                    yd(1) = xm(1) + (oDynBlkProperties6(3).value * Math.Sin(oDynBlkProperties6(4).value))
                                    yd(2) = 0
                                    ' Columns 12 and 13 hold the coordinate arrays themselves, not
                                    ' text.
                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = xm
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = yd


                                    Try
                                        Dim rez As String = ""
                                        ' Column 17 gets a '^'-joined string: property 8, then
                                        ' properties 24, 26, 32, 13 and 38 with '.' turned into
                                        ' ',', then one "1" or "0" flag each for properties 40, 15
                                        ' and 41, in that order. If any property is missing,
                                        ' column 17 stays empty.
                                        rez = CStr(oDynBlkProperties6(8).value) + "^" + CStr(oDynBlkProperties6(24).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(26).value).Replace(".", ",")
                                        rez = rez + "^" + CStr(oDynBlkProperties6(32).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(13).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(38).value).Replace(".", ",")
                                        If oDynBlkProperties6(40).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If
                                        If oDynBlkProperties6(15).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If

                                        If oDynBlkProperties6(41).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = rez
                                    Catch ex As Exception

                                    End Try
                                    Dim xt As String = ""
                                    Dim cons As String = ""
                                    xt = oAtrs6(5).TextString
                                    ' Column 18 gets the text after the first '#' and column 24's
                                    ' Tag the text before it, or empty when there is no '#'.
                                    xt = xt.Remove(0, xt.IndexOf("#") + 1)

                                    If oAtrs6(5).TextString.ToString.Contains("#") = True Then
                                        cons = oAtrs6(5).TextString.Substring(0, oAtrs6(5).TextString.IndexOf("#"))
                                    Else
                                        cons = ""
                                    End If

                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = xt

                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = cons
                                End If
                                If oEnt.EffectiveName = "Муфта" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = oEnt.EffectiveName
                                    ' "Муфта" takes its length and angle from the same property
                                    ' indices, 3 and 4, as the cable line. Unlike the cable line,
                                    ' it has no "Точка" special case.
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(oDynBlkProperties6(3).value)
                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = oAtrs6(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = oAtrs6(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = oAtrs6(4).TextString
                                    xm = ent.Insertionpoint : xm(2) = 0
                                    yd(0) = xm(0) + (oDynBlkProperties6(3).value * Math.Cos(oDynBlkProperties6(4).value))
                                    yd(1) = xm(1) + (oDynBlkProperties6(3).value * Math.Sin(oDynBlkProperties6(4).value))
                                    yd(2) = 0

                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = xm
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = yd
                                    DataGridView2(14, DataGridView2.RowCount - 1).Value = oAtrs6(5).TextString
                                    Try
                                        Dim rez As String = ""
                                        rez = CStr(oDynBlkProperties6(8).value) + "^" + CStr(oDynBlkProperties6(24).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(26).value).Replace(".", ",")
                                        rez = rez + "^" + CStr(oDynBlkProperties6(32).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(13).value).Replace(".", ",") + "^" + CStr(oDynBlkProperties6(38).value).Replace(".", ",")
                                        If oDynBlkProperties6(40).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If
                                        If oDynBlkProperties6(15).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If
                                        If oDynBlkProperties6(41).value = 1 Then
                                            rez = rez + "^1"
                                        Else
                                            rez = rez + "^0"
                                        End If
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = rez
                                    Catch ex As Exception

                                    End Try
                                    Dim xt As String = ""
                                    Dim cons As String = ""
                                    Dim diam As String = ""
                                    ' For "Муфта" the '#'-split text comes from attribute 20, not
                                    ' attribute 5. Attribute 5 goes to column 14 as it is.
                                    xt = oAtrs6(20).TextString
                                    xt = xt.Remove(0, xt.IndexOf("#") + 1)
                                    If oAtrs6(20).TextString.ToString.Contains("#") = True Then
                                        cons = oAtrs6(20).TextString.Substring(0, oAtrs6(20).TextString.IndexOf("#"))
                                    Else
                                        cons = ""
                                    End If
                                    ' The prefix splits at '^'. Without one, diam stays empty.
                                    Dim arrr() As String = cons.Split("^")
                                    cons = arrr(0)
                                    diam = If(arrr.Length > 1, arrr(1), "")
                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = xt
                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = cons
                                    DataGridView2(25, DataGridView2.RowCount - 1).Tag = diam
                                    ' Column 23 joins attributes 6 to 9, the attribute at index
                                    ' DISTANCE, and attributes 11 to 17 with '^', in that fixed
                                    ' order.
                                    DataGridView2(23, DataGridView2.RowCount - 1).Value = oAtrs6(6).TextString + "^" + oAtrs6(7).TextString + "^" + oAtrs6(8).TextString + "^" + oAtrs6(9).TextString + "^" + oAtrs6(DISTANCE).TextString + "^" + oAtrs6(11).TextString + "^" + oAtrs6(12).TextString + "^" + oAtrs6(13).TextString + "^" + oAtrs6(14).TextString + "^" + oAtrs6(15).TextString + "^" + oAtrs6(16).TextString + "^" + oAtrs6(17).TextString
                                    ' Column 15 is set to True only for "С колодцем". Otherwise it
                                    ' keeps the cell's default value.
                                    If oDynBlkProperties6(58).value = "С колодцем" Then
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                    End If
                                End If
                                If oEnt.EffectiveName = "ГНБ" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = oEnt.EffectiveName
                                    ' "ГНБ" stores its length in property 4 and its angle in
                                    ' property 5, one index later than the other two kinds.
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(oDynBlkProperties6(4).value)
                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = oAtrs6(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = oAtrs6(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = oAtrs6(4).TextString

                                    xm = ent.Insertionpoint : xm(2) = 0
                                    yd(0) = xm(0) + (oDynBlkProperties6(4).value * Math.Cos(oDynBlkProperties6(5).value))
                                    yd(1) = xm(1) + (oDynBlkProperties6(4).value * Math.Sin(oDynBlkProperties6(5).value))
                                    yd(2) = 0

                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = xm
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = yd
                                    DataGridView2(15, DataGridView2.RowCount - 1).Value = ""
                                    Try
                                        Dim rez As String = ""
                                        rez = CStr(oDynBlkProperties6(13).value) + "^" + CStr(oDynBlkProperties6(32).value) + "^" + CStr(oDynBlkProperties6(34).value)
                                        ' Properties 26, 28 and 30 are scaled by 1000 and rounded
                                        ' to whole numbers. For example, 0.11 becomes "110".
                                        rez = rez + "^" + CStr(Math.Round(oDynBlkProperties6(26).value * 1000)) + "^" + CStr(Math.Round(oDynBlkProperties6(28).value * 1000)) + "^" + CStr(Math.Round(oDynBlkProperties6(30).value * 1000))
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = rez
                                    Catch ex As Exception

                                    End Try
                                    Dim xt As String = ""
                                    Dim cons As String = ""
                                    xt = oAtrs6(7).TextString
                                    xt = xt.Remove(0, xt.IndexOf("#") + 1)
                                    If oAtrs6(7).TextString.ToString.Contains("#") = True Then
                                        cons = oAtrs6(7).TextString.Substring(0, oAtrs6(7).TextString.IndexOf("#"))
                                    Else
                                        cons = ""
                                    End If
                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = xt
                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = cons


                                    If oDynBlkProperties6(13).value = "7) Кривое ГНБ" Then
                                        ' For "7) Кривое ГНБ", column 14 takes attribute 5 with
                                        ' the MText width code "\W0.8000;" removed and each "\P"
                                        ' paragraph break turned into a line break. Other "ГНБ"
                                        ' kinds use attribute 6 as it is.
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = oAtrs6(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                                    Else
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = oAtrs6(6).TextString
                                    End If

                                End If
                                Dim pipes As String = ""
                                Dim conss As String = ""
                                Dim diams As String = ""
                                Dim all As String = ""
                                Try
                                    ' Only cable lines and "Муфта" collect pipes, so "ГНБ" rows
                                    ' always get empty lists in columns 24 to 27.
                                    If oEnt.EffectiveName = "Кабельная линия" Or oEnt.EffectiveName = "Муфта" Then
                                        Dim dist1 As Double
                                        Dim dist2 As Double
                                        Dim dist3 As Double
                                        Dim ploi As Double
                                        Dim pr As Double
                                        Dim kl1 As Integer = 0
                                        ' One-line kinds accept only pipes lying exactly on the
                                        ' segment. Every other kind accepts pipes within a side
                                        ' distance set by property 24.
                                        If oDynBlkProperties6(8).value = "1) 1 Линия" Or oDynBlkProperties6(8).value = "2) 1 Линия с ВОЛС" Then
                                            dist1 = Math.Sqrt((xm(0) - yd(0)) * (xm(0) - yd(0)) + (xm(1) - yd(1)) * (xm(1) - yd(1)))

                                            For i As Integer = 0 To kol - 1
                                                If mas_pipe(i, 20) = "1" Then
                                                    dist2 = Math.Sqrt((mas_pipe(i, 1) - yd(0)) * (mas_pipe(i, 1) - yd(0)) + (mas_pipe(i, 2) - yd(1)) * (mas_pipe(i, 2) - yd(1)))
                                                    dist3 = Math.Sqrt((xm(0) - mas_pipe(i, 1)) * (xm(0) - mas_pipe(i, 1)) + (xm(1) - mas_pipe(i, 2)) * (xm(1) - mas_pipe(i, 2)))
                                                    ' A pipe lies on the segment when its distances to
                                                    ' the two ends add up to the segment length,
                                                    ' compared at three decimals. For a segment from
                                                    ' (0,0) to (10,0), a pipe at (4,0) gives 4 + 6 = 10
                                                    ' and matches. A pipe at (4,1) gives about 10.206
                                                    ' and does not.
                                                    If Format(dist2 + dist3, "0.000") = Format(dist1, "0.000") Then
                                                        If kl1 = 0 Then
                                                            pipes = mas_pipe(i, 5)
                                                        Else
                                                            pipes = pipes + ";" + mas_pipe(i, 5)
                                                        End If
                                                        If kl1 = 0 Then
                                                            conss = mas_pipe(i, 6)
                                                        Else
                                                            conss = conss + ";" + mas_pipe(i, 6)
                                                        End If
                                                        If kl1 = 0 Then
                                                            diams = mas_pipe(i, DISTANCE)
                                                        Else
                                                            diams = diams + ";" + mas_pipe(i, DISTANCE)
                                                        End If
                                                        If kl1 = 0 Then
                                                            all = mas_pipe(i, 0)
                                                        Else
                                                            all = all + ";" + mas_pipe(i, 0)
                                                        End If
                                                        kl1 = 1
                                                        ' Setting the flag to "0" lets a pipe join only one
                                                        ' segment: the first one in selection order that
                                                        ' matches it.
                                                        mas_pipe(i, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else

                                            dist1 = Math.Sqrt((xm(0) - yd(0)) * (xm(0) - yd(0)) + (xm(1) - yd(1)) * (xm(1) - yd(1)))

                                            For i As Integer = 0 To kol - 1
                                                If mas_pipe(i, 20) = "1" Then
                                                    dist2 = Math.Sqrt((mas_pipe(i, 1) - yd(0)) * (mas_pipe(i, 1) - yd(0)) + (mas_pipe(i, 2) - yd(1)) * (mas_pipe(i, 2) - yd(1)))
                                                    dist3 = Math.Sqrt((xm(0) - mas_pipe(i, 1)) * (xm(0) - mas_pipe(i, 1)) + (xm(1) - mas_pipe(i, 2)) * (xm(1) - mas_pipe(i, 2)))

                                                    ' Heron's formula gives the triangle's area, and
                                                    ' twice the area divided by dist1 is the pipe's
                                                    ' perpendicular distance from the segment's line.
                                                    ' Math.Max(0, …) stops rounding on collinear points
                                                    ' from giving a negative root. For a segment from
                                                    ' (0,0) to (10,0) and a pipe at (4,0.5), pr comes
                                                    ' out at about 0.5.
                                                    ploi = (dist1 + dist2 + dist3) / 2
                                                    pr = 2 * Math.Sqrt(Math.Max(0, ploi * (ploi - dist1) * (ploi - dist2) * (ploi - dist3))) / dist1
                                                    ' The pipe matches when pr, less 0.001, is at most
                                                    ' property 24 at three decimals, and the pipe is
                                                    ' nearer to each end than the ends are to each
                                                    ' other. With pr about 0.5, a property 24 of 0.5
                                                    ' accepts it.
                                                    If Math.Round(pr - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(oDynBlkProperties6(24).value), 3, MidpointRounding.AwayFromZero) And dist1 > dist2 And dist1 > dist3 Then

                                                        If kl1 = 0 Then
                                                            pipes = mas_pipe(i, 5)
                                                        Else
                                                            pipes = pipes + ";" + mas_pipe(i, 5)
                                                        End If
                                                        If kl1 = 0 Then
                                                            conss = mas_pipe(i, 6)
                                                        Else
                                                            conss = conss + ";" + mas_pipe(i, 6)
                                                        End If
                                                        If kl1 = 0 Then
                                                            diams = mas_pipe(i, DISTANCE)
                                                        Else
                                                            diams = diams + ";" + mas_pipe(i, DISTANCE)
                                                        End If
                                                        If kl1 = 0 Then
                                                            all = mas_pipe(i, 0)
                                                        Else
                                                            all = all + ";" + mas_pipe(i, 0)
                                                        End If
                                                        kl1 = 1
                                                        mas_pipe(i, 20) = "0"
                                                    End If
                                                End If

                                            Next
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                ' These are the ';'-joined lists of the attached pipes' columns 5,
                                ' 6, DISTANCE and handles, and they are empty when nothing
                                ' matched. The Tags set on columns 24 and 25 above stay.
                                DataGridView2(24, DataGridView2.RowCount - 1).Value = pipes
                                DataGridView2(25, DataGridView2.RowCount - 1).Value = conss
                                DataGridView2(26, DataGridView2.RowCount - 1).Value = diams
                                DataGridView2(27, DataGridView2.RowCount - 1).Value = all
                                ' Columns 28 and 29 keep the attribute array and the
                                ' dynamic-property array themselves.
                                DataGridView2(28, DataGridView2.RowCount - 1).Value = oAtrs6
                                DataGridView2(29, DataGridView2.RowCount - 1).Value = oDynBlkProperties6
                            Catch ex As Exception

                            End Try
                        End If

                    End If

                Next
            Catch ex As Exception

            End Try


            Try
                ' Sorting on the column 3 key puts rows in label-number order, with unparsed
                ' labels last. A failed sort leaves the insertion order.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try

            ' SORTIROVCA runs after the sort and only after both passes are complete.
            SORTIROVCA()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
