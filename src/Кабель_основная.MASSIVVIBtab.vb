' Builds the cable-route table in DataGridView2 from AutoCAD block references in a selection set,
' and links each cable or coupling block to the pipe blocks lying along it. The method makes two
' passes over the same set. The first pass copies each visible "Труба" block's handle, insertion
' point, length, label and distance text into the local mass array, whatever its layer. The second
' pass adds one grid row for each visible "Кабельная линия", "Муфта" or "ГНБ" block on the given
' layer, and attaches the matching pipe entries to cable and coupling rows as ";"-separated lists.
' The grid is then sorted by a numeric key taken from the place text and passed to SORTIROVCA,
' with errors swallowed at every level.
Imports System.Math
Imports System.Net.Security

Imports System.Text
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Microsoft.Win32
Imports Newtonsoft.Json


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name that cable blocks must be on, and it is also written into column
    ''' 4 of each row. objSelSet is enumerated and its members are read late-bound, so every
    ''' property access below is resolved at run time and may throw.
    ''' </summary>
    Public Sub MASSIVVIBtab(ByVal Imaliniy As String, ByVal objSelSet As Object)
        Try

            Dim objBlockRef As Object = Nothing
            Dim objBlockatrs As Object = Nothing
            Dim objBlockprops As Object
            Dim Nameblok As String = ""
            Dim handblok As String
            ' Pipe table with one row per collected "Труба" block. Column 0 is the handle, 1 and 2
            ' are X and Y, 3 is the category, 5 is the length text, 6 is the label, 8 and 9 are
            ' the start and end text, the DISTANCE column is the distance text, and 20 is a
            ' "1"/"0" free flag. Rows 0 to hand-1 are filled. A pipe past the last row throws
            ' inside its own Try and is silently skipped.
            Dim mass(10000, 20) As Object
            Dim hand As Integer = 0
            Dim tochotopol1 As Double
            Dim tochotopol2 As Double
            Dim mestoKAB As String
            Dim handlermesto As String
            Dim tochvstavki(2) As Double
            Dim tochkoncavki(2) As Double
            Dim D As Double
            Dim layer As String = ""
            Dim handlerSIP As Object
            Dim KABEL As Boolean
            Dim ATDIS As String
            Dim j As Integer

            ' Each object steps the bar once in each pass, so Maximum is set to twice the
            ' selection count below. The loop hides every ToolStrip item before the bar is shown
            ' on its own.
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            For j = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(j).Visible = False
            Next j

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Maximum = (objSelSet.Count * 2)
            DataGridView2.RowCount = 0


            'получаем все блоки и текст на чертеже
            Try
                ' First pass: collects the pipe blocks only. This pass must finish before the
                ' second pass, because the matching there searches mass up to hand.
                For Each obj As Object In objSelSet
                    ToolStripProgressBar1.PerformStep()
                    If obj.ObjectName = "AcDbBlockReference" Then
                        If obj.EffectiveName = "Труба" Then

                            Try
                                ' Invisible pipes are skipped before any slot is written, so hand
                                ' never counts them.
                                If obj.Visible = False Then Continue For

                                objBlockatrs = obj.GetAttributes
                                objBlockprops = obj.GetDynamicBlockProperties

                                tochvstavki = obj.Insertionpoint

                                ' The slot at index hand is written first and claimed only by the
                                ' increment at the end. If a later step in this block throws, the
                                ' half-written slot is overwritten by the next pipe.
                                mass(hand, 0) = obj.Handle
                                mass(hand, 1) = tochvstavki(0)
                                mass(hand, 2) = tochvstavki(1)
                                ' Dynamic property 5 selects the category: the three "НА n ЛИНИ…"
                                ' options give "Трубный блок", the three under-road options give
                                ' "Труба под дорогой", and "4) С футляром d710" gives "Труба с
                                ' футляром". Any other value leaves column 3 empty.
                                If objBlockprops(5).value = "1) На 1 ЛИНИЮ" _
                                    Or objBlockprops(5).value = "2) На 2 ЛИНИИ" _
                                    Or objBlockprops(5).value = "3) На 3 ЛИНИИ" Then
                                    mass(hand, 3) = "Трубный блок"
                                End If
                                If objBlockprops(5).value = "6) Под дорогой 1 Линия" _
                                    Or objBlockprops(5).value = "7) Под дорогой 2 Линии" _
                                    Or objBlockprops(5).value = "8) Под дорогой 3 Линии" Then
                                    mass(hand, 3) = "Труба под дорогой"
                                End If
                                If objBlockprops(5).value = "4) С футляром d710" Then
                                    mass(hand, 3) = "Труба с футляром"
                                End If


                                ' Length is property 0, rounded to two places with the point
                                ' turned into a comma, for example 12.345 becomes "12,35". If the
                                ' current culture already uses a comma, Replace changes nothing.
                                mass(hand, 5) = Strings.Format(objBlockprops(0).value, "0.00").Replace(".", ",")
                                mass(hand, 6) = objBlockatrs(0).TextString

                                tochvstavki(2) = 0
                                ' End point is the polar offset from the insertion point, using
                                ' property 0 as the length and property 1 as the angle in radians.
                                ' For example, (100, 50) with length 10 and angle 0 gives (110,
                                ' 50).
                                tochkoncavki(0) = tochvstavki(0) + (objBlockprops(0).value * Cos(objBlockprops(1).value))
                                tochkoncavki(1) = tochvstavki(1) + (objBlockprops(0).value * Sin(objBlockprops(1).value))
                                tochkoncavki(2) = 0

                                ' Start and end are kept only as "x; y" text with four decimals.
                                ' The matching in the second pass uses the numeric columns 1 and 2
                                ' instead.
                                mass(hand, 8) = Strings.Format(tochvstavki(0), "0.0000") & "; " & Strings.Format(tochvstavki(1), "0.0000")
                                mass(hand, 9) = Strings.Format(tochkoncavki(0), "0.0000") & "; " & Strings.Format(tochkoncavki(1), "0.0000")
                                Try
                                    Dim distanceText As String = ""
                                    distanceText = objBlockatrs(6).TextString
                                    ' Keeps only the text after the first "#" in attribute 6. With
                                    ' no "#", IndexOf returns -1, nothing is removed, and the
                                    ' whole text is kept. A missing attribute 6 throws and leaves
                                    ' the DISTANCE column empty without losing the pipe.
                                    distanceText = distanceText.Remove(0, distanceText.IndexOf("#") + 1)
                                    mass(hand, DISTANCE) = distanceText
                                Catch ex As Exception

                                End Try

                                ' "1" marks the pipe as not yet assigned to a cable. The second
                                ' pass sets it to "0" when a cable or coupling row takes the pipe.
                                mass(hand, 20) = "1"


                                hand = hand + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next obj
            Catch ex As Exception

            End Try


            ' Second pass: one grid row for each visible cable, coupling or horizontal-drilling
            ' block on the requested layer. Rows are added in selection order, which decides which
            ' cable claims a shared pipe.
            Try
                For Each obj As Object In objSelSet
                    ToolStripProgressBar1.PerformStep()
                    If obj.ObjectName = "AcDbBlockReference" Then
                        If obj.Layer = Imaliniy Then
                            objBlockRef = obj

                            Dim TOCHKINI(2) As Double
                            Dim TOCHKiKON(2) As Double

                            If obj.EffectiveName = "Кабельная линия" Or obj.EffectiveName = "Муфта" Or obj.EffectiveName = "ГНБ" Then
                                If obj.Visible = False Then Continue For

                                ' All three block kinds share the same first columns. After that,
                                ' each kind reads its own attribute and property indexes, which
                                ' differ between the kinds.
                                objBlockatrs = objBlockRef.GetAttributes
                                objBlockprops = objBlockRef.GetDynamicBlockProperties
                                handlerSIP = objBlockRef.Insertionpoint

                                Try

                                    mestoKAB = objBlockatrs(0).TextString
                                    ' Pulls the runs of digits out of the place text in attribute
                                    ' 0. For example, "12-3" gives the words "12" and "3".
                                    Dim words As String() = System.Text.RegularExpressions.Regex.Matches(mestoKAB, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                                    DataGridView2.Rows.Add()
                                    DataGridView2(0, DataGridView2.RowCount - 1).Value = objBlockRef.Handle
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = mestoKAB
                                    ' Column 3 is the sort key: first number × 10000 plus the
                                    ' optional second number. For example, "12-3" gives 120003 and
                                    ' "12" gives 120000.
                                    If words.Length = 1 Then
                                        DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(words(0)) * 10000
                                    End If
                                    If words.Length = 2 Then
                                        DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(words(0)) * 10000 + CDbl(words(1))
                                    End If

                                    ' Place text with no number, or with more than two, is shown
                                    ' as "-//-". Its key of 900000000 puts it after the normal
                                    ' keys in the ascending sort.
                                    If words.Length <> 1 And words.Length <> 2 Then
                                        DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                        DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                    End If

                                    DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                    If obj.EffectiveName = "Кабельная линия" Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = obj.EffectiveName

                                        ' For the "15) Точка" shape, column 8 is forced to "0".
                                        ' Otherwise it takes the length from property 3.
                                        If objBlockprops(8).value = "15) Точка" Then
                                            DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                        Else
                                            DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(objBlockprops(3).value)
                                        End If



                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objBlockatrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objBlockatrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objBlockatrs(4).TextString
                                        TOCHKINI = objBlockRef.Insertionpoint
                                        TOCHKINI(2) = 0
                                        ' The cable segment runs from the insertion point along
                                        ' property 3 (length) at the angle in property 4. The
                                        ' matching step further down needs TOCHKINI and TOCHKiKON
                                        ' from this step.
                                        TOCHKiKON(0) = TOCHKINI(0) + (objBlockprops(3).value * Cos(objBlockprops(4).value))
                                        TOCHKiKON(1) = TOCHKINI(1) + (objBlockprops(3).value * Sin(objBlockprops(4).value))
                                        TOCHKiKON(2) = 0

                                        ' Columns 12 and 13 hold the point arrays themselves, not
                                        ' text.
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = TOCHKINI
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = TOCHKiKON
                                        Try
                                            Dim zag As String = ""
                                            ' Column 17 packs the shape option and properties 24,
                                            ' 26, 32, 13 and 38, with decimal points turned into
                                            ' commas, followed by three 1/0 flags from properties
                                            ' 40, 15 and 41, all joined by "^". If any property is
                                            ' missing, the column stays empty.
                                            zag = CStr(objBlockprops(8).value) & "^" & CStr(objBlockprops(24).value).Replace(".", ",") & "^" & CStr(objBlockprops(26).value).Replace(".", ",")
                                            zag = zag & "^" & CStr(objBlockprops(32).value).Replace(".", ",") & "^" & CStr(objBlockprops(13).value).Replace(".", ",") & "^" & CStr(objBlockprops(38).value).Replace(".", ",")
                                            If objBlockprops(40).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If

                                            If objBlockprops(15).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If


                                            If objBlockprops(41).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If

                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = zag
                                        Catch ex As Exception

                                        End Try


                                        Dim PROEKT As String = ""
                                        Dim KOD_OBJECT As String = ""
                                        PROEKT = objBlockatrs(5).TextString
                                        ' The text after "#" goes to column 18 and the text before
                                        ' it goes to column 24's Tag. Without "#", column 18 gets
                                        ' the whole text and that Tag is empty.
                                        PROEKT = PROEKT.Remove(0, PROEKT.IndexOf("#") + 1)
                                        ' The part before "#" is read from the original attribute
                                        ' text, because PROEKT has already been cut.
                                        If objBlockatrs(5).TextString.ToString().Contains("#") Then
                                            KOD_OBJECT = objBlockatrs(5).TextString.Substring(0, objBlockatrs(5).TextString.IndexOf("#"))
                                        Else
                                            KOD_OBJECT = ""
                                        End If

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = PROEKT
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = KOD_OBJECT
                                    End If


                                    ' A coupling row uses the same geometry and column 17 layout
                                    ' as a cable row. It also fills column 14 and splits attribute
                                    ' 20 into its parts.
                                    If obj.EffectiveName = "Муфта" Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = obj.EffectiveName
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(objBlockprops(3).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objBlockatrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objBlockatrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objBlockatrs(4).TextString
                                        TOCHKINI = objBlockRef.Insertionpoint
                                        TOCHKINI(2) = 0
                                        TOCHKiKON(0) = TOCHKINI(0) + (objBlockprops(3).value * Cos(objBlockprops(4).value))
                                        TOCHKiKON(1) = TOCHKINI(1) + (objBlockprops(3).value * Sin(objBlockprops(4).value))
                                        TOCHKiKON(2) = 0

                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = TOCHKINI
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = TOCHKiKON
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = objBlockatrs(5).TextString
                                        Try
                                            Dim zag As String = ""
                                            zag = CStr(objBlockprops(8).value) & "^" & CStr(objBlockprops(24).value).Replace(".", ",") & "^" & CStr(objBlockprops(26).value).Replace(".", ",")
                                            zag = zag & "^" & CStr(objBlockprops(32).value).Replace(".", ",") & "^" & CStr(objBlockprops(13).value).Replace(".", ",") & "^" & CStr(objBlockprops(38).value).Replace(".", ",")
                                            If objBlockprops(40).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If

                                            If objBlockprops(15).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If


                                            If objBlockprops(41).value = 1 Then
                                                zag = zag & "^1"
                                            Else
                                                zag = zag & "^0"
                                            End If

                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = zag
                                        Catch ex As Exception

                                        End Try

                                        Dim NAIMEN As String = ""
                                        Dim DISMAS() As String
                                        Dim N_MUFT As String = ""
                                        Dim N_CABEL As String = ""


                                        ' Column 18 gets the text after "#" in attribute 20, or
                                        ' the whole text when there is no "#".
                                        NAIMEN = objBlockatrs(20).TextString
                                        NAIMEN = NAIMEN.Remove(0, NAIMEN.IndexOf("#") + 1)
                                        If objBlockatrs(20).TextString.ToString().Contains("#") Then
                                            ATDIS = objBlockatrs(20).TextString.Substring(0, objBlockatrs(20).TextString.IndexOf("#"))
                                        Else
                                            ATDIS = ""
                                        End If

                                        ' Without a "^" in the text before "#", the cable number
                                        ' stays empty.
                                        DISMAS = ATDIS.Split("^")
                                        ' The text before "#" holds the coupling number and the
                                        ' cable number, separated by "^". For example, "M5^K2"
                                        ' puts "M5" into the column 24 Tag and "K2" into the
                                        ' column 25 Tag.
                                        N_MUFT = DISMAS(0)
                                        N_CABEL = If(DISMAS.Length > 1, DISMAS(1), "")

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = NAIMEN
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = N_MUFT
                                        DataGridView2(25, DataGridView2.RowCount - 1).Tag = N_CABEL
                                        ' Column 23 packs the listed attributes into one
                                        ' "^"-joined string. If any one of them is missing, this
                                        ' throws and the rest of the row, including the pipe
                                        ' lists, is left unfilled.
                                        DataGridView2(23, DataGridView2.RowCount - 1).Value = objBlockatrs(6).TextString _
                                            & "^" & objBlockatrs(7).TextString _
                                            & "^" & objBlockatrs(8).TextString _
                                            & "^" & objBlockatrs(9).TextString _
                                            & "^" & objBlockatrs(DISTANCE).TextString _
                                            & "^" & objBlockatrs(11).TextString _
                                            & "^" & objBlockatrs(12).TextString _
                                            & "^" & objBlockatrs(13).TextString _
                                            & "^" & objBlockatrs(14).TextString _
                                            & "^" & objBlockatrs(15).TextString _
                                            & "^" & objBlockatrs(16).TextString _
                                            & "^" & objBlockatrs(17).TextString

                                        ' Column 15 is set to True only for the "С колодцем"
                                        ' option. In every other case the cell stays unset.
                                        If objBlockprops(58).value = "С колодцем" Then DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                    End If


                                    ' A horizontal-drilling row takes its length from property 4
                                    ' and its angle from property 5, not from 3 and 4. It is never
                                    ' matched against pipes.
                                    If obj.EffectiveName = "ГНБ" Then

                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = obj.EffectiveName
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(objBlockprops(4).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objBlockatrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objBlockatrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objBlockatrs(4).TextString
                                        TOCHKINI = objBlockRef.Insertionpoint
                                        TOCHKINI(2) = 0
                                        TOCHKiKON(0) = TOCHKINI(0) + (objBlockprops(4).value * Cos(objBlockprops(5).value))
                                        TOCHKiKON(1) = TOCHKINI(1) + (objBlockprops(4).value * Sin(objBlockprops(5).value))
                                        TOCHKiKON(2) = 0

                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = TOCHKINI
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = TOCHKiKON
                                        ' Column 15 is cleared with an empty string for this kind.
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = ""
                                        Try
                                            Dim zag As String = ""
                                            zag = CStr(objBlockprops(13).value) & "^" & CStr(objBlockprops(32).value) & "^" & CStr(objBlockprops(34).value)
                                            ' Column 17 for drilling holds properties 13, 32 and
                                            ' 34 as text, followed by properties 26, 28 and 30
                                            ' multiplied by 1000 and rounded. For example, 0.125
                                            ' becomes "125". Round uses banker's rounding on exact
                                            ' halves.
                                            zag = zag & "^" & CStr(Round(objBlockprops(26).value * 1000)) & "^" & CStr(Round(objBlockprops(28).value * 1000)) & "^" & CStr(Round(objBlockprops(30).value * 1000))
                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = zag
                                        Catch ex As Exception

                                        End Try

                                        Dim DISTANCE3 As String = ""
                                        Dim NGNB As String = ""
                                        ' Attribute 7 is split at "#" in the same way as for the
                                        ' other kinds. The text after it goes to column 18, and
                                        ' the text before it goes to the column 24 Tag.
                                        DISTANCE3 = objBlockatrs(7).TextString
                                        DISTANCE3 = DISTANCE3.Remove(0, DISTANCE3.IndexOf("#") + 1)
                                        If objBlockatrs(7).TextString.ToString().Contains("#") Then
                                            NGNB = objBlockatrs(7).TextString.Substring(0, objBlockatrs(7).TextString.IndexOf("#"))
                                        Else
                                            NGNB = ""
                                        End If

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = DISTANCE3
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = NGNB
                                        ' For the "7) Кривое ГНБ" option, column 14 is filled from
                                        ' attribute 5 with the MText codes cleaned: "\W0.8000;" is
                                        ' removed and each "\P" paragraph break becomes a line
                                        ' break. Otherwise column 14 takes attribute 6 unchanged.
                                        If objBlockprops(13).value = "7) Кривое ГНБ" Then
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = objBlockatrs(5).TextString.ToString().Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                                        Else
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = objBlockatrs(6).TextString
                                        End If

                                    End If

                                    ' The four lists start empty, so rows with no matching pipes,
                                    ' and drilling rows, still get empty strings in columns 24 to
                                    ' 27.
                                    Dim KABYR As String = ""
                                    Dim NUM As String = ""
                                    Dim DIS As String = ""
                                    Dim MESTO As String = ""
                                    Try

                                        ' TOCHKINI and TOCHKiKON are filled above only for these
                                        ' two kinds, which is why drilling blocks never reach the
                                        ' matching.
                                        If obj.EffectiveName = "Кабельная линия" Or obj.EffectiveName = "Муфта" Then


                                            Dim runi As Integer = 0
                                            Dim dlinaPER As Double
                                            Dim storona_a As Double
                                            Dim storona_b As Double
                                            Dim polper As Double
                                            Dim pldobav As Double
                                            ' Single-line options: a pipe matches only if its
                                            ' insertion point lies on the segment itself. The test
                                            ' is that the distances to both ends add up to the
                                            ' segment length when both are rounded to three
                                            ' decimals.
                                            If (objBlockprops(8).value = "1) 1 Линия" Or objBlockprops(8).value = "2) 1 Линия с ВОЛС") Then
                                                dlinaPER = Sqrt((TOCHKINI(0) - TOCHKiKON(0)) * (TOCHKINI(0) - TOCHKiKON(0)) + (TOCHKINI(1) - TOCHKiKON(1)) * (TOCHKINI(1) - TOCHKiKON(1)))
                                                For i = 0 To hand - 1
                                                    If mass(i, 20) = "1" Then
                                                        storona_a = Sqrt((mass(i, 1) - TOCHKiKON(0)) * (mass(i, 1) - TOCHKiKON(0)) + (mass(i, 2) - TOCHKiKON(1)) * (mass(i, 2) - TOCHKiKON(1)))
                                                        storona_b = Sqrt((TOCHKINI(0) - mass(i, 1)) * (TOCHKINI(0) - mass(i, 1)) + (TOCHKINI(1) - mass(i, 2)) * (TOCHKINI(1) - mass(i, 2)))
                                                        ' For example, with the segment (0,0)–(10,0), a pipe
                                                        ' at (4,0) gives 6 + 4 = 10 and matches. A pipe at
                                                        ' (4,1) gives 6.083 + 4.123 = 10.206 and does not.
                                                        If Strings.Format(storona_a + storona_b, "0.000") = Strings.Format(dlinaPER, "0.000") Then
                                                            ' runi switches the joins from the first item to
                                                            ' ";"-separated additions. The four lists stay in
                                                            ' step, one entry per matched pipe.
                                                            If runi = 0 Then
                                                                KABYR = mass(i, 5)
                                                            Else
                                                                KABYR = KABYR & ";" & mass(i, 5)
                                                            End If
                                                            If runi = 0 Then
                                                                NUM = mass(i, 6)
                                                            Else
                                                                NUM = NUM & ";" & mass(i, 6)
                                                            End If
                                                            If runi = 0 Then
                                                                DIS = mass(i, DISTANCE)
                                                            Else
                                                                DIS = DIS & ";" & mass(i, DISTANCE)
                                                            End If
                                                            If runi = 0 Then
                                                                MESTO = mass(i, 0)
                                                            Else
                                                                MESTO = MESTO & ";" & mass(i, 0)
                                                            End If
                                                            runi = 1
                                                            ' Clearing the flag means each pipe is listed under
                                                            ' at most one row: the earliest matching one in
                                                            ' selection order.
                                                            mass(i, 20) = "0"

                                                        End If
                                                    End If
                                                Next i
                                            Else
                                                ' Multi-line options: a pipe matches if it lies
                                                ' within the width given by property 24 of the
                                                ' segment's line.
                                                dlinaPER = Sqrt((TOCHKINI(0) - TOCHKiKON(0)) * (TOCHKINI(0) - TOCHKiKON(0)) + (TOCHKINI(1) - TOCHKiKON(1)) * (TOCHKINI(1) - TOCHKiKON(1)))
                                                For i = 0 To hand - 1
                                                    If mass(i, 20) = "1" Then
                                                        storona_a = Sqrt((mass(i, 1) - TOCHKiKON(0)) * (mass(i, 1) - TOCHKiKON(0)) + (mass(i, 2) - TOCHKiKON(1)) * (mass(i, 2) - TOCHKiKON(1)))
                                                        storona_b = Sqrt((TOCHKINI(0) - mass(i, 1)) * (TOCHKINI(0) - mass(i, 1)) + (TOCHKINI(1) - mass(i, 2)) * (TOCHKINI(1) - mass(i, 2)))
                                                        ' Heron's formula over the triangle formed by the
                                                        ' segment and the pipe point gives its area. Twice
                                                        ' the area divided by the segment length is the
                                                        ' pipe's perpendicular distance from the line.
                                                        polper = (dlinaPER + storona_a + storona_b) / 2
                                                        ' Max(0, …) stops a slightly negative product,
                                                        ' caused by rounding for points almost on the line,
                                                        ' from turning into NaN. A zero-length segment
                                                        ' divides by zero here, and that distance can never
                                                        ' pass the test below.
                                                        pldobav = 2 * Sqrt(Max(0, polper * (polper - dlinaPER) * (polper - storona_a) * (polper - storona_b))) / dlinaPER

                                                        ' For example, with the segment (0,0)–(10,0) and a
                                                        ' pipe at (4,0.5), the sides are 6.021 and 4.031 and
                                                        ' the distance is 0.5. It matches when property 24
                                                        ' is at least 0.499. The segment must also be longer
                                                        ' than both sides, which rejects points well beyond
                                                        ' either end.
                                                        If CDbl(Strings.Format(pldobav - 0.001, "0.000")) <= CDbl(Strings.Format(CDbl(objBlockprops(24).value), "0.000")) And dlinaPER > storona_a And dlinaPER > storona_b Then
                                                            If runi = 0 Then
                                                                KABYR = mass(i, 5)
                                                            Else
                                                                KABYR = KABYR & ";" & mass(i, 5)
                                                            End If
                                                            If runi = 0 Then
                                                                NUM = mass(i, 6)
                                                            Else
                                                                NUM = NUM & ";" & mass(i, 6)
                                                            End If
                                                            If runi = 0 Then
                                                                DIS = mass(i, DISTANCE)
                                                            Else
                                                                DIS = DIS & ";" & mass(i, DISTANCE)
                                                            End If
                                                            If runi = 0 Then
                                                                MESTO = mass(i, 0)
                                                            Else
                                                                MESTO = MESTO & ";" & mass(i, 0)
                                                            End If
                                                            runi = 1
                                                            mass(i, 20) = "0"

                                                        End If
                                                    End If
                                                Next i
                                            End If


                                        End If

                                    Catch ex As Exception

                                    End Try


                                    ' Columns 24 to 27 receive the lengths, labels, distances and
                                    ' handles of the matched pipes, in the order they were found
                                    ' in mass.
                                    DataGridView2(24, DataGridView2.RowCount - 1).Value = KABYR
                                    DataGridView2(25, DataGridView2.RowCount - 1).Value = NUM
                                    DataGridView2(26, DataGridView2.RowCount - 1).Value = DIS

                                    DataGridView2(27, DataGridView2.RowCount - 1).Value = MESTO
                                    ' Columns 28 and 29 hold the block's attribute and property
                                    ' collections themselves, kept with the row.
                                    DataGridView2(28, DataGridView2.RowCount - 1).Value = objBlockatrs
                                    DataGridView2(29, DataGridView2.RowCount - 1).Value = objBlockprops
                                Catch ex As Exception

                                End Try
                            End If

                        End If
                    End If
                Next obj
            Catch ex As Exception

            End Try
            ' Rows are ordered by the numeric key in column 3. If the sort fails, the rows are
            ' left in the order they were added.
            Try
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            ' Runs after the sort, so it sees the rows in key order.
            SORTIROVCA()

        Catch ex As Exception

        End Try
    End Sub

End Class
