' Reads the cable objects on one layer of the active drawing into DataGridView20 and links each
' one to the pipe blocks it passes over. A selection set is rebuilt for the given layer and walked
' twice. The first pass stores each visible "Труба" block whose properties read without error in
' the local table UAs. The second pass adds a grid row for each visible cable block, and for each
' polyline or multiline that carries "KVL_proekt" XData, then tests the stored pipes against that
' object's geometry. A matched pipe is flagged as taken, so objects earlier in selection order
' claim shared pipes first; the grid is then sorted on column 3 and SORTIROVCAKL is called.
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer filter for the selection and is copied into column 4 of each
    ''' cable-block row. Both grids are emptied before reading, so each call rebuilds the rows from
    ''' nothing. Exceptions are caught and ignored at every level. An object whose attributes,
    ''' dynamic properties or XData lack an index read here is either skipped or left as a partly
    ''' filled row, and the run goes on.
    ''' </summary>
    Public Sub MASSIVtab(ByVal Imaliniy As String)
        Try
            ' blocc is set to the current entity before any read through it, in the block,
            ' polyline and multiline branches alike. Reads on it always refer to the object in
            ' hand.
            Dim blocc As Object = Nothing
            ' Holds the cable name, taken from attribute 0 of a cable block or from XData item 1
            ' of a polyline or multiline. The digit groups parsed from it build the numeric sort
            ' key in column 3.
            Dim NameBlockCabel As String = ""
            Dim osSelection As Object
            ' Adding a selection set under a name that already exists would fail, so any "Sokol7"
            ' left by an earlier call is deleted first. The loop stops at once after the delete.
            For Each osSelection In Activdoc.SelectionSets
                If osSelection.Name = "Sokol7" Then
                    osSelection.Delete()
                    Exit For
                End If
            Next
            ' Codes and values pair up by index, as in DXF filter lists. Code -4 opens and closes
            ' an OR group, code 0 matches an entity type and code 8 matches a layer. The set
            ' therefore holds block references, lightweight polylines and multilines that lie on
            ' layer Imaliniy.
            Dim acSelectType(0 To 5) As Short
            Dim acData(0 To 5) As Object
            acSelectType(0) = -4 : acData(0) = "<OR"
            acSelectType(1) = 0 : acData(1) = "insert"
            acSelectType(2) = 0 : acData(2) = "LWPOLYLINE"
            acSelectType(3) = 0 : acData(3) = "MLINE"
            acSelectType(4) = -4 : acData(4) = "OR>"
            acSelectType(5) = 8 : acData(5) = Imaliniy

            osSelection = Activdoc.SelectionSets.Add("Sokol7")
            osSelection.Select(5, , , acSelectType, acData)
            ' Each of the two passes below calls PerformStep once per selected object.
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ToolStripProgressBar1.Maximum = osSelection.Count * 3
            ' Both grids start empty on every call. Only DataGridView20 is filled again by this
            ' method.
            DataGridView20.RowCount = 0
            DataGridView22.RowCount = 0
            ' One UAs row per stored pipe. Column 0 is the handle, 1 and 2 the insertion X and Y,
            ' 3 the kind label, 5 the length text and 6 the attribute 0 text. Columns 8 and 9 hold
            ' the start and end points as text, 10 the text after "#", 19 the half-width and 20
            ' the flag "1" (free) or "0" (taken). The array has no declared type, so cells are
            ' Object, and its bounds allow 10001 pipes; a further pipe raises an index error that
            ' ends the first pass.
            Dim UAs(0 To 10000, 0 To 20)
            Dim countUA As Integer = 0

            Try
                Dim ins1(0 To 2) As Double
                Dim ins(0 To 2) As Double
                ' First pass. It only collects pipe blocks into UAs and adds nothing to the grid.
                ' The pipes must all be known before the second pass, because every cable is
                ' tested against the whole table.
                For Each blo As Object In osSelection

                    ToolStripProgressBar1.PerformStep()

                    If blo.ObjectName = "AcDbBlockReference" Then
                        If blo.EffectiveName = "Труба" Then

                            ' A hidden pipe is never stored, so no cable can claim it.
                            If blo.Visible = False Then Continue For

                            Try
                                ' Attributes and dynamic properties are read by position, not by
                                ' tag or name. Pipe blocks need properties 0, 1 and 5 and
                                ' attribute 0 for the row to be kept.
                                Dim blo_attr As Object = blo.GetAttributes
                                Dim blo_param As Object = blo.GetDynamicBlockProperties
                                ins1 = blo.Insertionpoint
                                ' The row at countUA is written in place, and countUA only
                                ' advances once every step has passed. If a read fails part way,
                                ' the partial row is overwritten by the next pipe.
                                UAs(countUA, 0) = blo.Handle
                                UAs(countUA, 1) = ins1(0)
                                UAs(countUA, 2) = ins1(1)
                                ' Property 5 picks the kind label. A value outside the seven
                                ' listed strings leaves column 3 empty, but the pipe is still
                                ' stored and can still be matched.
                                Dim vidTrub As String = blo_param(5).value
                                Select Case vidTrub
                                    Case "1) На 1 ЛИНИЮ", "2) На 2 ЛИНИИ", "3) На 3 ЛИНИИ"
                                        UAs(countUA, 3) = "Трубный блок"
                                    Case "6) Под дорогой 1 Линия", "7) Под дорогой 2 Линии", "8) Под дорогой 3 Линии"
                                        UAs(countUA, 3) = "Труба под дорогой"
                                    Case "4) С футляром d710"
                                        UAs(countUA, 3) = "Труба с футляром"
                                End Select

                                ' Property 0 is the pipe length, written with two decimals and a
                                ' comma as separator. For example, 12.5 becomes "12,50". This text
                                ' is what matched cables later list in their column 24.
                                UAs(countUA, 5) = Format(blo_param(0).value, "0.00").Replace(".", ",")
                                UAs(countUA, 6) = blo_attr(0).TextString
                                ins1(2) = 0
                                ' The end point is the start plus the length along the angle in
                                ' property 1, taken in radians as Math.Cos expects. For example,
                                ' start (100, 50), length 10 and angle 0 give (110, 50). The end
                                ' is kept only as text, and all matching later uses the start
                                ' point in columns 1 and 2.
                                ins(0) = ins1(0) + blo_param(0).value * Math.Cos(blo_param(1).value)
                                ins(1) = ins1(1) + blo_param(0).value * Math.Sin(blo_param(1).value)
                                ins(2) = 0
                                UAs(countUA, 8) = Format(ins1(0), "0.0000") & "; " & Format(ins1(1), "0.0000")

                                UAs(countUA, 9) = Format(ins(0), "0.0000") & "; " & Format(ins(1), "0.0000")
                                Try

                                    ' Keeps the text after the first "#" of attribute 6. For
                                    ' example, "A#12" gives "12". IndexOf returns -1 when there is
                                    ' no "#", so Remove(0, 0) keeps the whole text. A missing
                                    ' attribute only leaves column 10 empty.
                                    Dim xtext As String = ""
                                    xtext = blo_attr(6).TextString
                                    xtext = xtext.Remove(0, xtext.IndexOf("#") + 1)
                                    UAs(countUA, 10) = xtext

                                Catch ex As Exception

                                End Try

                                ' The half-width 0 makes the multiline pass test this pipe by the
                                ' exact on-segment rule. Two-line kinds take half of property 19
                                ' and three-line kinds half of property 21; for example, 0.6 gives
                                ' 0.3. If those reads fail, the value stays 0.
                                UAs(countUA, 19) = 0

                                Try
                                    If vidTrub = "2) На 2 ЛИНИИ" Or vidTrub = "7) Под дорогой 2 Линии" Then
                                        UAs(countUA, 19) = CDbl(blo_param(19).value) / 2
                                    End If
                                    If vidTrub = "3) На 3 ЛИНИИ" Or vidTrub = "8) Под дорогой 3 Линии" Then
                                        UAs(countUA, 19) = CDbl(blo_param(21).value) / 2
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Every stored pipe starts free. The second pass sets the flag to
                                ' "0" when a cable claims the pipe, so each pipe is listed under
                                ' at most one grid row.
                                UAs(countUA, 20) = "1"
                                countUA = countUA + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Second pass over the same set. Cable blocks, polylines and multilines each add one
            ' row, and their pipe matches are written into columns 24 to 27.
            Try
                For Each blo As Object In osSelection

                    ToolStripProgressBar1.PerformStep()

                    If blo.ObjectName = "AcDbBlockReference" Then
                        ' ins1 and ins are fresh for each object. For cable blocks they receive
                        ' the start and end points that the matching step below measures against.
                        blocc = blo
                        Dim ins1(0 To 2) As Double
                        Dim ins(0 To 2) As Double
                        Dim bna As String = blo.EffectiveName

                        Select Case bna
                            Case "Кабельная линия", "Муфта", "ГНБ"

                                ' GoTo Vii jumps to the end of the Select, so a hidden cable block
                                ' adds no row.
                                If blo.Visible = False Then GoTo Vii
                                Dim blo_attr As Object = blocc.GetAttributes
                                Dim blo_param As Object = blocc.GetDynamicBlockProperties
                                Dim inset As Object = blocc.Insertionpoint
                                Try
                                    NameBlockCabel = blo_attr(0).TextString

                                    ' For names without bracket characters, each separate run of
                                    ' digits becomes one element of parts. For example, "Л-12.3"
                                    ' gives "12" and "3".
                                    Dim pattern As String = "[0-9]+(\[0-9]+)?"
                                    Dim matchstring As String = NameBlockCabel
                                    Dim parts() As String = System.Text.RegularExpressions.Regex.Matches(matchstring, pattern).
                                                                       Cast(Of Object).Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).
                                                                       Select(Function(M) M.Groups(0).Value).ToArray
                                    DataGridView20.Rows.Add()
                                    DataGridView20(0, DataGridView20.RowCount - 1).Value = blocc.Handle
                                    DataGridView20(2, DataGridView20.RowCount - 1).Value = NameBlockCabel
                                    ' Sort key: one number n gives n*10000, and two numbers give
                                    ' first*10000+second. With "12" and "3", "12"*10000 is 120000
                                    ' as a Double, and adding the string "3" converts it, giving
                                    ' 120003. Zero or more than two numbers replace the name with
                                    ' "-//-" and set the key to 900000000, which sorts after every
                                    ' first number below 90000.
                                    If parts.Length = 1 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000
                                    If parts.Length = 2 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000 + parts(1)
                                    If Not parts.Length = 1 And Not parts.Length = 2 Then
                                        DataGridView20(2, DataGridView20.RowCount - 1).Value = "-//-"
                                        DataGridView20(3, DataGridView20.Rows.Count - 1).Value = 900000000.0
                                    End If
                                    DataGridView20(4, DataGridView20.RowCount - 1).Value = Imaliniy
                                    If bna = "Кабельная линия" Then
                                        DataGridView20(6, DataGridView20.RowCount - 1).Value = blo.EffectiveName
                                        ' Column 8 is "0" when property 8 reads "15) Точка".
                                        ' Otherwise it is property 3, which is also the length
                                        ' used for the end point below.
                                        If blo_param(8).value = "15) Точка" Then DataGridView20(8, DataGridView20.RowCount - 1).Value = "0" Else DataGridView20(8, DataGridView20.RowCount - 1).Value = CStr(blo_param(3).value)
                                        DataGridView20(9, DataGridView20.RowCount - 1).Value = blo_attr(1).TextString
                                        DataGridView20(10, DataGridView20.RowCount - 1).Value = blo_attr(3).TextString
                                        DataGridView20(11, DataGridView20.RowCount - 1).Value = blo_attr(4).TextString

                                        ' Same end-point rule as for pipes, using property 3 as
                                        ' the length and property 4 as the angle. Columns 12 and
                                        ' 13 receive the Double arrays themselves, not text.
                                        ins1 = blocc.Insertionpoint
                                        ins1(2) = 0
                                        ins(0) = ins1(0) + blo_param(3).value * Math.Cos(blo_param(4).value)
                                        ins(1) = ins1(1) + blo_param(3).value * Math.Sin(blo_param(4).value)
                                        ins(2) = 0
                                        DataGridView20(12, DataGridView20.RowCount - 1).Value = ins1
                                        DataGridView20(13, DataGridView20.RowCount - 1).Value = ins
                                        Try
                                            Dim uzlxy As String = ""
                                            ' Column 17 joins properties 8, 24, 26, 32, 13 and 38,
                                            ' separated by "^" with dots turned into commas. Three
                                            ' flags follow, "1" when properties 40, 15 and 41
                                            ' equal 1 and "0" otherwise, so the tail looks like
                                            ' "^1^0^0". Any failing read leaves column 17 empty
                                            ' and the row continues.
                                            uzlxy = CStr(blo_param(8).value) & "^" & CStr(blo_param(24).value).Replace(".", ",") & "^" & CStr(blo_param(26).value).Replace(".", ",")

                                            uzlxy = uzlxy & "^" & CStr(blo_param(32).value).Replace(".", ",") & "^" & CStr(blo_param(13).value).Replace(".", ",") & "^" & CStr(blo_param(38).value).Replace(".", ",")

                                            If blo_param(40).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            If blo_param(15).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            If blo_param(41).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            DataGridView20(17, DataGridView20.RowCount - 1).Value = uzlxy

                                        Catch ex As Exception

                                        End Try
                                        Dim perue As String = ""
                                        Dim perue2 As String = ""
                                        ' Attribute 5 is split at its first "#". The text after it
                                        ' goes to column 18, or the whole text when there is no
                                        ' "#". The text before it goes to the Tag of column 24.
                                        ' For example, "abc#def" gives "def" and the tag "abc".
                                        ' The Tag is separate from the Value of that cell, which
                                        ' later holds the matched pipe lengths.
                                        perue = blo_attr(5).TextString
                                        perue = perue.Remove(0, perue.IndexOf("#") + 1)

                                        If blo_attr(5).TextString.ToString.Contains("#") = True Then
                                            perue2 = blo_attr(5).TextString.Substring(0, blo_attr(5).TextString.IndexOf("#"))
                                        Else
                                            perue2 = ""
                                        End If
                                        DataGridView20(18, DataGridView20.RowCount - 1).Value = perue
                                        DataGridView20(24, DataGridView20.RowCount - 1).Tag = perue2

                                    End If
                                    ' A "Муфта" row fills the same leading columns as a cable
                                    ' line. It also puts attribute 5 in column 14 and takes its
                                    ' "#" text from attribute 20 instead.
                                    If bna = "Муфта" Then
                                        DataGridView20(6, DataGridView20.RowCount - 1).Value = blo.EffectiveName
                                        DataGridView20(8, DataGridView20.RowCount - 1).Value = CStr(blo_param(3).value)
                                        DataGridView20(9, DataGridView20.RowCount - 1).Value = blo_attr(1).TextString
                                        DataGridView20(10, DataGridView20.RowCount - 1).Value = blo_attr(3).TextString
                                        DataGridView20(11, DataGridView20.RowCount - 1).Value = blo_attr(4).TextString

                                        ins1 = blocc.Insertionpoint
                                        ins1(2) = 0
                                        ins(0) = ins1(0) + blo_param(3).value * Math.Cos(blo_param(4).value)
                                        ins(1) = ins1(1) + blo_param(3).value * Math.Sin(blo_param(4).value)
                                        ins(2) = 0
                                        DataGridView20(12, DataGridView20.RowCount - 1).Value = ins1
                                        DataGridView20(13, DataGridView20.RowCount - 1).Value = ins
                                        DataGridView20(14, DataGridView20.RowCount - 1).Value = blo_attr(5).TextString
                                        Try
                                            Dim uzlxy As String = ""
                                            uzlxy = CStr(blo_param(8).value) & "^" & CStr(blo_param(24).value).Replace(".", ",") & "^" & CStr(blo_param(26).value).Replace(".", ",")
                                            uzlxy = uzlxy & "^" & CStr(blo_param(32).value).Replace(".", ",") & "^" & CStr(blo_param(13).value).Replace(".", ",") & "^" & CStr(blo_param(38).value).Replace(".", ",")
                                            If blo_param(40).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            If blo_param(15).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            If blo_param(41).value = 1 Then
                                                uzlxy = uzlxy & "^1"
                                            Else
                                                uzlxy = uzlxy & "^0"
                                            End If
                                            DataGridView20(17, DataGridView20.RowCount - 1).Value = uzlxy
                                        Catch ex As Exception

                                        End Try
                                        Dim perue As String = ""
                                        Dim perue2 As String = ""
                                        Dim perue3 As String = ""
                                        perue = blo_attr(20).TextString
                                        perue = perue.Remove(0, perue.IndexOf("#") + 1)

                                        If blo_attr(20).TextString.ToString.Contains("#") = True Then
                                            perue2 = blo_attr(20).TextString.Substring(0, blo_attr(20).TextString.IndexOf("#"))
                                        Else
                                            perue2 = ""
                                        End If
                                        ' The text before "#" splits at "^" into two pieces. Without
                                        ' a "^", or without "#", the second piece stays empty.
                                        Dim writelist() As String = perue2.Split(New Char() {"^"c})
                                        perue2 = writelist(0)
                                        perue3 = If(writelist.Length > 1, writelist(1), "")

                                        DataGridView20(18, DataGridView20.RowCount - 1).Value = perue
                                        DataGridView20(24, DataGridView20.RowCount - 1).Tag = perue2
                                        DataGridView20(25, DataGridView20.RowCount - 1).Tag = perue3

                                        ' Column 23 joins the twelve attributes 6 to 17 with "^".
                                        ' If one of them is missing, the exception skips the rest
                                        ' of the row, including pipe matching and columns 28 and
                                        ' 29.
                                        DataGridView20(23, DataGridView20.RowCount - 1).Value = blo_attr(6).TextString + "^" + blo_attr(7).TextString + "^" + blo_attr(8).TextString + "^" + blo_attr(9).TextString + "^" + blo_attr(10).TextString + "^" + blo_attr(11).TextString + "^" + blo_attr(12).TextString + "^" + blo_attr(13).TextString + "^" + blo_attr(14).TextString + "^" + blo_attr(15).TextString + "^" + blo_attr(16).TextString + "^" + blo_attr(17).TextString
                                        ' Column 15 is set only when property 58 reads "С
                                        ' колодцем". Otherwise it is left as the new row created
                                        ' it.
                                        If blo_param(58).value = "С колодцем" Then DataGridView20(15, DataGridView20.RowCount - 1).Value = True
                                    End If


                                    ' "ГНБ" reads its length and angle from properties 4 and 5,
                                    ' one index later than the other two block names. Its column
                                    ' 15 is set to an empty string.
                                    If blo.EffectiveName = "ГНБ" Then

                                        DataGridView20(6, DataGridView20.RowCount - 1).Value = blo.EffectiveName
                                        DataGridView20(8, DataGridView20.RowCount - 1).Value = CStr(blo_param(4).value)
                                        DataGridView20(9, DataGridView20.RowCount - 1).Value = blo_attr(1).TextString
                                        DataGridView20(10, DataGridView20.RowCount - 1).Value = blo_attr(3).TextString
                                        DataGridView20(11, DataGridView20.RowCount - 1).Value = blo_attr(4).TextString

                                        ins1 = blocc.Insertionpoint
                                        ins1(2) = 0
                                        ins(0) = ins1(0) + blo_param(4).value * Math.Cos(blo_param(5).value)
                                        ins(1) = ins1(1) + blo_param(4).value * Math.Sin(blo_param(5).value)
                                        ins(2) = 0
                                        DataGridView20(12, DataGridView20.RowCount - 1).Value = ins1
                                        DataGridView20(13, DataGridView20.RowCount - 1).Value = ins
                                        DataGridView20(15, DataGridView20.RowCount - 1).Value = ""

                                        Try
                                            Dim uzlxy As String = ""
                                            ' Column 17 for "ГНБ" has properties 13, 32 and 34 as
                                            ' text, then properties 26, 28 and 30 times 1000 and
                                            ' rounded. For example, 0.25 becomes "250". It carries
                                            ' no trailing flags.
                                            uzlxy = CStr(blo_param(13).value) & "^" & CStr(blo_param(32).value) & "^" & CStr(blo_param(34).value)

                                            uzlxy = uzlxy & "^" & CStr(Math.Round(blo_param(26).value * 1000)) & "^" & CStr(Math.Round(blo_param(28).value * 1000)) & "^" & CStr(Math.Round(blo_param(30).value * 1000))
                                            DataGridView20(17, DataGridView20.RowCount - 1).Value = uzlxy
                                        Catch ex As Exception

                                        End Try
                                        Dim perue As String = ""
                                        Dim perue2 As String = ""
                                        perue = blo_attr(7).TextString
                                        perue = perue.Remove(0, perue.IndexOf("#") + 1)

                                        If blo_attr(7).TextString.ToString.Contains("#") = True Then
                                            perue2 = blo_attr(7).TextString.Substring(0, blo_attr(7).TextString.IndexOf("#"))
                                        Else
                                            perue2 = ""
                                        End If

                                        DataGridView20(18, DataGridView20.RowCount - 1).Value = perue
                                        DataGridView20(24, DataGridView20.RowCount - 1).Tag = perue2

                                        ' For "7) Кривое ГНБ", column 14 takes attribute 5 with
                                        ' the code "\W0.8000;" stripped and each "\P" turned into
                                        ' a line break. Every other kind copies attribute 6
                                        ' unchanged.
                                        If blo_param(13).value = "7) Кривое ГНБ" Then
                                            DataGridView20(14, DataGridView20.RowCount - 1).Value = blo_attr(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbNewLine)
                                        Else
                                            DataGridView20(14, DataGridView20.RowCount - 1).Value = blo_attr(6).TextString
                                        End If
                                    End If

                                    ' k1 to k4 gather, for the matched pipes, the length text, the
                                    ' attribute 0 text, the text after "#" and the handle. Each
                                    ' list is joined with ";" in UAs order. They stay empty for
                                    ' "ГНБ" and when nothing matches.
                                    Dim k1 As String
                                    Dim k2 As String
                                    Dim k3 As String
                                    Dim k4 As String
                                    k1 = "" : k2 = "" : k3 = "" : k4 = ""
                                    Try
                                        If bna = "Кабельная линия" Or bna = "Муфта" Then
                                            Dim niudf As Integer = 0
                                            ' Single-line kinds use the exact rule. A pipe matches
                                            ' when its start lies on the cable segment, meaning
                                            ' its distances to both ends add up to the segment
                                            ' length at three decimals. For example, with ends
                                            ' (0,0) and (10,0), a pipe at (4,0) gives 6+4=10 and
                                            ' matches. A pipe at (4,0.1) gives "10.002" against
                                            ' "10.000" and does not.
                                            If blo_param(8).value = "1) 1 Линия" Or blo_param(8).value = "2) 1 Линия с ВОЛС" Then
                                                Dim ip As Double = Math.Sqrt((ins1(0) - ins(0)) * (ins1(0) - ins(0)) + (ins1(1) - ins(1)) * (ins1(1) - ins(1)))
                                                For non As Integer = 0 To countUA - 1
                                                    If UAs(non, 20) = "1" Then
                                                        Dim ep As Double = Math.Sqrt((UAs(non, 1) - ins(0)) * (UAs(non, 1) - ins(0)) + (UAs(non, 2) - ins(1)) * (UAs(non, 2) - ins(1)))
                                                        Dim ep2 As Double = Math.Sqrt((ins1(0) - UAs(non, 1)) * (ins1(0) - UAs(non, 1)) + (ins1(1) - UAs(non, 2)) * (ins1(1) - UAs(non, 2)))
                                                        If Format(ep + ep2, "0.000") = Format(ip, "0.000") Then
                                                            If niudf = 0 Then k1 = UAs(non, 5) Else k1 = k1 + ";" + UAs(non, 5)
                                                            If niudf = 0 Then k2 = UAs(non, 6) Else k2 = k2 + ";" + UAs(non, 6)
                                                            If niudf = 0 Then k3 = UAs(non, 10) Else k3 = k3 + ";" + UAs(non, 10)
                                                            If niudf = 0 Then k4 = UAs(non, 0) Else k4 = k4 + ";" + UAs(non, 0)
                                                            niudf = 1
                                                            ' Flagging the pipe as taken keeps it out of every
                                                            ' later test. Where two cables cross the same pipe,
                                                            ' the one met first in the selection lists it.
                                                            UAs(non, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            Else

                                                ' Other kinds use a band rule. Heron's formula gives
                                                ' the triangle area, and 2*area/ip is the distance
                                                ' from the pipe start to the cable line; Math.Max(0,
                                                ' …) absorbs small negative products for nearly
                                                ' collinear points. The pipe matches when that
                                                ' distance minus 0.001, rounded, is at most property
                                                ' 24. Both end distances must also be shorter than
                                                ' the segment, which excludes points past either
                                                ' end. A zero-length cable never matches, since ip >
                                                ' ep then fails.
                                                Dim ip As Double = Math.Sqrt((ins1(0) - ins(0)) * (ins1(0) - ins(0)) + (ins1(1) - ins(1)) * (ins1(1) - ins(1)))
                                                For non As Integer = 0 To countUA - 1
                                                    If UAs(non, 20) = "1" Then
                                                        Dim ep As Double = Math.Sqrt((UAs(non, 1) - ins(0)) * (UAs(non, 1) - ins(0)) + (UAs(non, 2) - ins(1)) * (UAs(non, 2) - ins(1)))
                                                        Dim ep2 As Double = Math.Sqrt((ins1(0) - UAs(non, 1)) * (ins1(0) - UAs(non, 1)) + (ins1(1) - UAs(non, 2)) * (ins1(1) - UAs(non, 2)))
                                                        Dim pp2 As Double = (ip + ep + ep2) / 2
                                                        Dim inhh As Double = 2 * Math.Sqrt(Math.Max(0, pp2 * (pp2 - ip) * (pp2 - ep) * (pp2 - ep2))) / ip

                                                        ' For example, with ends (0,0) and (10,0), a pipe at
                                                        ' (4,0.3) and property 24 equal to 0.5, the height
                                                        ' is 0.3. Then 0.299 <= 0.5, and 10 is larger than
                                                        ' both 6.0075 and 4.0112, so the pipe matches.
                                                        If Math.Round(inhh - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(blo_param(24).value), 3, MidpointRounding.AwayFromZero) And ip > ep And ip > ep2 Then

                                                            If niudf = 0 Then k1 = UAs(non, 5) Else k1 = k1 + ";" + UAs(non, 5)
                                                            If niudf = 0 Then k2 = UAs(non, 6) Else k2 = k2 + ";" + UAs(non, 6)
                                                            If niudf = 0 Then k3 = UAs(non, 10) Else k3 = k3 + ";" + UAs(non, 10)
                                                            If niudf = 0 Then k4 = UAs(non, 0) Else k4 = k4 + ";" + UAs(non, 0)
                                                            niudf = 1
                                                            UAs(non, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Matched lists go into the Values of columns 24 to 27, while
                                    ' the Tags set earlier stay as they are. Columns 28 and 29
                                    ' keep the attribute and property arrays of the block.
                                    DataGridView20(24, DataGridView20.RowCount - 1).Value = k1
                                    DataGridView20(25, DataGridView20.RowCount - 1).Value = k2
                                    DataGridView20(26, DataGridView20.RowCount - 1).Value = k3
                                    DataGridView20(27, DataGridView20.RowCount - 1).Value = k4
                                    DataGridView20(28, DataGridView20.RowCount - 1).Value = blo_attr
                                    DataGridView20(29, DataGridView20.RowCount - 1).Value = blo_param

                                Catch ex As Exception

                                End Try
' Jump target that lets a hidden cable block leave the Select without adding a row.
Vii:
                        End Select

                    End If

                    ' Polyline rows come from the object's "KVL_proekt" XData values. Item 1 is
                    ' the name, 2 an "a*b" pair, 3 a length override, 4 text split at "#" and 5 an
                    ' "x^y" pair. Without that XData, reading item 4 fails before Rows.Add, so no
                    ' row is added.
                    If blo.ObjectName = "AcDbPolyline" Then
                        Try
                            blocc = blo
                            Dim nullas As Object = Nothing
                            Dim namnu As Object = Nothing
                            blocc.GetXData("KVL_proekt", namnu, nullas)
                            Dim xtext As String = ""
                            xtext = nullas(4)
                            xtext = xtext.Remove(0, xtext.IndexOf("#") + 1)
                            NameBlockCabel = nullas(1)
                            Dim pattern As String = "[0-9]+(\[0-9]+)?"
                            Dim matchstring As String = NameBlockCabel
                            Dim parts() As String = System.Text.RegularExpressions.Regex.Matches(matchstring, pattern).
                                               Cast(Of Object).Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).
                                               Select(Function(M) M.Groups(0).Value).ToArray
                            DataGridView20.Rows.Add()
                            DataGridView20(0, DataGridView20.RowCount - 1).Value = blo.Handle
                            DataGridView20(2, DataGridView20.RowCount - 1).Value = NameBlockCabel
                            If parts.Length = 1 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000
                            If parts.Length = 2 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000 + parts(1)
                            If Not parts.Length = 1 And Not parts.Length = 2 Then
                                DataGridView20(2, DataGridView20.RowCount - 1).Value = "-//-"
                                DataGridView20(3, DataGridView20.Rows.Count - 1).Value = 900000000.0
                            End If

                            DataGridView20(6, DataGridView20.RowCount - 1).Value = "Кабельная полилиния"
                            Dim dfd As String() = nullas(2).ToString.Split(New Char() {"*"c})
                            ' Column 8 is a times the polyline Length plus b, with two decimals
                            ' and a comma. For example, "2*5" with a Length of 100 gives "205,00".
                            ' Column 9 takes item 3 unless it is empty or "0", and falls back to
                            ' the same computed value.
                            DataGridView20(8, DataGridView20.RowCount - 1).Value = Format(CType(dfd(0), Double) * blo.Length + CType(dfd(1), Double), "0.00").Replace(".", ",")
                            If nullas(3) <> "" And nullas(3) <> "0" Then DataGridView20(9, DataGridView20.RowCount - 1).Value = nullas(3) Else DataGridView20(9, DataGridView20.RowCount - 1).Value = Format(CType(dfd(0), Double) * blo.Length + CType(dfd(1), Double), "0.00").Replace(".", ",")

                            Dim perue As String = ""
                            ' Item 4 is split like a block attribute. The text before "#" goes to
                            ' the Tag of column 24, and the text after it, already in xtext, goes
                            ' to column 18.
                            If nullas(4).Contains("#") = True Then
                                perue = nullas(4).Substring(0, nullas(4).IndexOf("#"))
                            Else
                                perue = ""
                            End If
                            Try
                                ' Item 5 fills the Tags of columns 2 and 3 only when it splits
                                ' into exactly two pieces at "^". Other counts leave those Tags
                                ' untouched. An empty value or "0" sets both Tags to an empty
                                ' string.
                                If nullas(5) <> "" And nullas(5) <> "0" Then
                                    Dim writelist() As String = nullas(5).ToString.Split(New Char() {"^"c})
                                    If Not writelist.Length = 2 Then
                                    Else
                                        DataGridView20(2, DataGridView20.RowCount - 1).Tag = writelist(0)
                                        DataGridView20(3, DataGridView20.RowCount - 1).Tag = writelist(1)
                                    End If
                                Else
                                    DataGridView20(2, DataGridView20.RowCount - 1).Tag = ""
                                    DataGridView20(3, DataGridView20.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try
                            DataGridView20(18, DataGridView20.RowCount - 1).Value = xtext
                            DataGridView20(24, DataGridView20.RowCount - 1).Tag = perue
                            Dim perue2 As String = ""
                            Dim perue3 As String = ""
                            Dim perue4 As String = ""
                            Dim perue5 As String = ""
                            Dim abba As Integer = 0
                            Try
                                ' Column 10 holds 0 for polylines and 1 for multilines. Column 11
                                ' keeps the raw coordinate array, and its Tag keeps the array
                                ' length.
                                DataGridView20(10, DataGridView20.RowCount - 1).Value = 0
                                DataGridView20(11, DataGridView20.RowCount - 1).Value = blo.Coordinates
                                DataGridView20(11, DataGridView20.RowCount - 1).Tag = blo.Coordinates.Length
                            Catch ex As Exception

                            End Try
                            Try
                                ' Lightweight polyline coordinates are flat X,Y pairs, so bfg/2 is
                                ' the vertex count. The first and last pairs become the ends in
                                ' columns 12 and 13. For example, bfg 6 means three vertices, so
                                ' inggg runs 0 to 1 over two segments. Only segments between
                                ' consecutive listed vertices are tested.
                                Dim pointttt As Double() = blo.Coordinates
                                Dim bfg As Double = blo.Coordinates.Length
                                Dim insone(0 To 2) As Double
                                Dim instwo(0 To 2) As Double
                                insone(0) = pointttt(0)
                                insone(1) = pointttt(1)
                                insone(2) = 0
                                instwo(0) = pointttt(bfg - 2)
                                instwo(1) = pointttt(bfg - 1)
                                instwo(2) = 0
                                DataGridView20(12, DataGridView20.RowCount - 1).Value = insone
                                DataGridView20(13, DataGridView20.RowCount - 1).Value = instwo
                                For inggg As Double = 0 To (bfg / 2) - 2
                                    Dim onei(0 To 2) As Double
                                    Dim twoi(0 To 2) As Double
                                    onei(0) = pointttt(inggg * 2)
                                    onei(1) = pointttt(inggg * 2 + 1)
                                    twoi(0) = pointttt(inggg * 2 + 2)
                                    twoi(1) = pointttt(inggg * 2 + 3)
                                    Dim ipo As Double = Math.Sqrt((onei(0) - twoi(0)) * (onei(0) - twoi(0)) + (onei(1) - twoi(1)) * (onei(1) - twoi(1)))

                                    ' Each free pipe is tested against each segment with the exact
                                    ' on-segment rule used for single-line blocks. The half-width
                                    ' in UAs column 19 plays no part in this branch. Matches are
                                    ' flagged and joined with ";" as for blocks.
                                    For non As Integer = 0 To countUA - 1
                                        If UAs(non, 20) = "1" Then
                                            Dim ep As Double = Math.Sqrt((UAs(non, 1) - twoi(0)) * (UAs(non, 1) - twoi(0)) + (UAs(non, 2) - twoi(1)) * (UAs(non, 2) - twoi(1)))
                                            Dim ep2 As Double = Math.Sqrt((onei(0) - UAs(non, 1)) * (onei(0) - UAs(non, 1)) + (onei(1) - UAs(non, 2)) * (onei(1) - UAs(non, 2)))

                                            If Format(ep + ep2, "0.000") = Format(ipo, "0.000") Then
                                                If abba = 0 Then perue2 = UAs(non, 5) Else perue2 = perue2 + ";" + UAs(non, 5)
                                                If abba = 0 Then perue3 = UAs(non, 6) Else perue3 = perue3 + ";" + UAs(non, 6)
                                                If abba = 0 Then perue4 = UAs(non, 10) Else perue4 = perue4 + ";" + UAs(non, 10)
                                                If abba = 0 Then perue5 = UAs(non, 0) Else perue5 = perue5 + ";" + UAs(non, 0)
                                                abba = 1
                                                UAs(non, 20) = "0"
                                            End If
                                        End If

                                    Next

                                Next
                                DataGridView20(24, DataGridView20.RowCount - 1).Value = perue2
                                DataGridView20(25, DataGridView20.RowCount - 1).Value = perue3
                                DataGridView20(26, DataGridView20.RowCount - 1).Value = perue4
                                DataGridView20(27, DataGridView20.RowCount - 1).Value = perue5
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    End If


                    ' Multilines use the same XData layout as polylines. Their coordinates come as
                    ' X,Y,Z triples, and the Z of both ends is kept.
                    If blo.ObjectName = "AcDbMline" Then

                        Try
                            blocc = blo
                            Dim nullas As Object = Nothing
                            Dim namnu As Object = Nothing
                            blocc.GetXData("KVL_proekt", namnu, nullas)
                            Dim xtext As String = ""
                            xtext = nullas(4)
                            xtext = xtext.Remove(0, xtext.IndexOf("#") + 1)
                            NameBlockCabel = nullas(1)
                            Dim pattern As String = "[0-9]+(\[0-9]+)?"
                            Dim matchstring As String = NameBlockCabel
                            Dim parts() As String = System.Text.RegularExpressions.Regex.Matches(matchstring, pattern).
                                               Cast(Of Object).Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).
                                               Select(Function(M) M.Groups(0).Value).ToArray
                            DataGridView20.Rows.Add()
                            DataGridView20(0, DataGridView20.RowCount - 1).Value = blo.Handle
                            DataGridView20(2, DataGridView20.RowCount - 1).Value = NameBlockCabel
                            If parts.Length = 1 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000
                            If parts.Length = 2 Then DataGridView20(3, DataGridView20.RowCount - 1).Value = parts(0) * 10000 + parts(1)
                            If Not parts.Length = 1 And Not parts.Length = 2 Then
                                DataGridView20(2, DataGridView20.RowCount - 1).Value = "-//-"
                                DataGridView20(3, DataGridView20.Rows.Count - 1).Value = 900000000.0
                            End If
                            DataGridView20(6, DataGridView20.RowCount - 1).Value = "Кабельная мультилиния"
                            Dim dfd As String() = nullas(2).ToString.Split(New Char() {"*"c})

                            Dim perue1 As String = ""

                            If nullas(4).Contains("#") = True Then
                                perue1 = nullas(4).Substring(0, nullas(4).IndexOf("#"))
                            Else
                                perue1 = ""
                            End If

                            Try
                                If nullas(5) <> "" And nullas(5) <> "0" Then
                                    Dim writelist() As String = nullas(5).ToString.Split(New Char() {"^"c})
                                    If Not writelist.Length = 2 Then
                                    Else
                                        DataGridView20(2, DataGridView20.RowCount - 1).Tag = writelist(0)
                                        DataGridView20(3, DataGridView20.RowCount - 1).Tag = writelist(1)
                                    End If
                                Else
                                    DataGridView20(2, DataGridView20.RowCount - 1).Tag = ""
                                    DataGridView20(3, DataGridView20.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try
                            DataGridView20(18, DataGridView20.RowCount - 1).Value = xtext
                            DataGridView20(24, DataGridView20.RowCount - 1).Tag = perue1
                            Dim perue2 As String = ""
                            Dim perue3 As String = ""
                            Dim perue4 As String = ""
                            Dim perue5 As String = ""
                            Dim abba As Integer = 0

                            ' dkdkd adds up the plan (X,Y) length of every segment. It replaces
                            ' the polyline Length in the a*x+b formula, which is evaluated after
                            ' the loop, so a failure in the coordinate step still writes a length
                            ' from whatever was summed.
                            Dim dkdkd As Double = 0
                            Try
                                DataGridView20(10, DataGridView20.RowCount - 1).Value = 1
                                DataGridView20(11, DataGridView20.RowCount - 1).Value = blo.Coordinates
                                DataGridView20(11, DataGridView20.RowCount - 1).Tag = blo.Coordinates.Length
                            Catch ex As Exception

                            End Try

                            Try
                                Dim pointttt As Double() = blo.Coordinates
                                Dim bfg As Double = blo.Coordinates.Length

                                Dim insone(0 To 2) As Double
                                Dim instwo(0 To 2) As Double
                                insone(0) = pointttt(0)
                                insone(1) = pointttt(1)
                                insone(2) = pointttt(2)
                                instwo(0) = pointttt(bfg - 3)
                                instwo(1) = pointttt(bfg - 2)
                                instwo(2) = pointttt(bfg - 1)
                                DataGridView20(12, DataGridView20.RowCount - 1).Value = insone
                                DataGridView20(13, DataGridView20.RowCount - 1).Value = instwo

                                ' Triples give bfg/3 vertices. For example, bfg 9 means three
                                ' vertices, so inggg runs 0 to 1.
                                For inggg As Double = 0 To (bfg / 3) - 2
                                    Dim onei(0 To 2) As Double
                                    Dim twoi(0 To 2) As Double
                                    onei(0) = pointttt(inggg * 3)
                                    onei(1) = pointttt(inggg * 3 + 1)
                                    onei(2) = pointttt(inggg * 3 + 2)
                                    twoi(0) = pointttt(inggg * 3 + 3)
                                    twoi(1) = pointttt(inggg * 3 + 4)
                                    twoi(2) = pointttt(inggg * 3 + 5)

                                    Dim ipo As Double = Math.Sqrt((onei(0) - twoi(0)) * (onei(0) - twoi(0)) + (onei(1) - twoi(1)) * (onei(1) - twoi(1)))
                                    dkdkd = dkdkd + ipo

                                    ' Here the pipe's own half-width decides the rule. A value of
                                    ' 0 uses the exact on-segment test, and any other value uses
                                    ' the band test with the pipe's half-width as the limit in
                                    ' place of a cable property. For example, a two-line pipe with
                                    ' property 19 equal to 0.6 gets 0.3, so a start 0.25 off the
                                    ' axis matches.
                                    Dim s_ As Double = 0
                                    For non As Integer = 0 To countUA - 1
                                        If UAs(non, 20) = "1" Then
                                            s_ = UAs(non, 19)
                                            If s_ = 0 Then
                                                Dim ep As Double = Math.Sqrt((UAs(non, 1) - twoi(0)) * (UAs(non, 1) - twoi(0)) + (UAs(non, 2) - twoi(1)) * (UAs(non, 2) - twoi(1)))
                                                Dim ep2 As Double = Math.Sqrt((onei(0) - UAs(non, 1)) * (onei(0) - UAs(non, 1)) + (onei(1) - UAs(non, 2)) * (onei(1) - UAs(non, 2)))

                                                If Format(ep + ep2, "0.000") = Format(ipo, "0.000") Then
                                                    If abba = 0 Then perue2 = UAs(non, 5) Else perue2 = perue2 + ";" + UAs(non, 5)
                                                    If abba = 0 Then perue3 = UAs(non, 6) Else perue3 = perue3 + ";" + UAs(non, 6)
                                                    If abba = 0 Then perue4 = UAs(non, 10) Else perue4 = perue4 + ";" + UAs(non, 10)
                                                    If abba = 0 Then perue5 = UAs(non, 0) Else perue5 = perue5 + ";" + UAs(non, 0)
                                                    abba = 1
                                                    UAs(non, 20) = "0"
                                                End If
                                            Else
                                                Dim ep As Double = Math.Sqrt((UAs(non, 1) - twoi(0)) * (UAs(non, 1) - twoi(0)) + (UAs(non, 2) - twoi(1)) * (UAs(non, 2) - twoi(1)))
                                                Dim ep2 As Double = Math.Sqrt((onei(0) - UAs(non, 1)) * (onei(0) - UAs(non, 1)) + (onei(1) - UAs(non, 2)) * (onei(1) - UAs(non, 2)))
                                                Dim pp2 As Double = (ipo + ep + ep2) / 2
                                                Dim inhh As Double = 2 * Math.Sqrt(Math.Max(0, pp2 * (pp2 - ipo) * (pp2 - ep) * (pp2 - ep2))) / ipo

                                                If Math.Round(inhh - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(s_, 3, MidpointRounding.AwayFromZero) And ipo > ep And ipo > ep2 Then
                                                    If abba = 0 Then perue2 = UAs(non, 5) Else perue2 = perue2 + ";" + UAs(non, 5)
                                                    If abba = 0 Then perue3 = UAs(non, 6) Else perue3 = perue3 + ";" + UAs(non, 6)
                                                    If abba = 0 Then perue4 = UAs(non, 10) Else perue4 = perue4 + ";" + UAs(non, 10)
                                                    If abba = 0 Then perue5 = UAs(non, 0) Else perue5 = perue5 + ";" + UAs(non, 0)
                                                    abba = 1
                                                    UAs(non, 20) = "0"
                                                End If
                                            End If
                                        End If
                                    Next

                                Next

                                DataGridView20(24, DataGridView20.RowCount - 1).Value = perue2
                                DataGridView20(25, DataGridView20.RowCount - 1).Value = perue3
                                DataGridView20(26, DataGridView20.RowCount - 1).Value = perue4
                                DataGridView20(27, DataGridView20.RowCount - 1).Value = perue5
                            Catch ex As Exception

                            End Try
                            ' The length uses the summed plan length dkdkd. For example, "2*5"
                            ' with segments of 40 and 60 gives "205,00". Column 9 follows the same
                            ' override rule as polylines.
                            DataGridView20(8, DataGridView20.RowCount - 1).Value = Format(CType(dfd(0), Double) * dkdkd + CType(dfd(1), Double), "0.00").Replace(".", ",")
                            If nullas(3) <> "" And nullas(3) <> "0" Then DataGridView20(9, DataGridView20.RowCount - 1).Value = nullas(3) Else DataGridView20(9, DataGridView20.RowCount - 1).Value = Format(CType(dfd(0), Double) * dkdkd + CType(dfd(1), Double), "0.00").Replace(".", ",")
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Ascending order on the column 3 key puts cables in numeric order of their parsed
                ' name numbers, with "-//-" rows last. If the sort fails, the rows keep selection
                ' order.
                DataGridView20.Sort(DataGridView20.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            ' Runs only after all rows are filled and the sort has been tried.
            SORTIROVCAKL()
        Catch ex As Exception

        End Try
    End Sub


End Class
