' Draws a chain of cable-line blocks in a running CAD application (AutoCAD, NanoCAD or BricsCAD,
' chosen by progIDstr), one block per picked point, each sized and turned to join the previous
' one. RISOVANIE first reads the grip offsets of an existing block when opora is non-empty, then
' loops: it asks for a point and can cut the span into equal pieces. For each piece it inserts or
' copies a block and fills its attributes and dynamic properties from the form's controls. Then,
' depending on ComboBox1, it either trims the new block and the previous block to the intersection
' of their matching lines, or hands both to SOPR. State carried from one piece to the next lives
' in T2, pt6/pt8/pt9/pt10, MYsystemvariables, the dobav flags and the shared fields RIS, UGOL,
' PREDDL, TN and starOpora.
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Management
Imports System.Drawing.Imaging

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' T2 is the current start point and is moved to each new end point, so the caller gets back
    ''' the last point. Gold receives the last segment's angle and starBlock the last block drawn. A
    ''' non-empty opora means drawing continues from the block passed in starBlock.
    ''' </summary>
    Public Sub RISOVANIE(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        ' MYsystemvariables holds the dynamic properties of the block drawn before the current
        ' one. Writing a value into one of its items changes that earlier block, which is how the
        ' trimming below shortens the previous segment.
        Dim ЛТ, ПОЛ2, atributistam, MYsystemvariables
        ' pt6, pt8, pt9 and pt10 hold the insertion point of the previous block. Each one is used
        ' as the base for the lines of one group, so a grip offset plus this point gives a drawing
        ' coordinate.
        Dim ptn1(2), pt1(2), pt2(2), pt6(2), pt8(2), pt9(2), pt10(2) As Double
        ' Stores the continuation flag in the shared field so code outside this method can see it.
        starOpora = opora
        Dim dlina As Double
        Try
            Dim procCAD As New Process
            ' Finds the CAD process by its executable name so its window can be brought to the
            ' front for picking. If no such process runs, indexing (0) throws and the empty Catch
            ' skips this step.
            If progIDstr = "AutoCAD.Application" Then procCAD = Process.GetProcessesByName("acad")(0)
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD is looked up under two process names; the second is tried only when
                    ' the first lookup throws.
                    procCAD = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    procCAD = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then procCAD = Process.GetProcessesByName("bricscad")(0)
            ' Focusing the CAD window lets the user pick points at once, without clicking into it
            ' first.
            SetForegroundWindow(procCAD.MainWindowHandle)
        Catch ex As Exception
        End Try
        Dim ptNach1(2), ptKon1(2), ptNachN(2), ptKonN(2), T3(2), TOCHKA3(2), TOCHKA5(2), pt3(2), pt4(2), TOCHKA4(2), pt61(2), pt71(2), TOCHKA16(2), TOCHKA15(2), tstart(2), TOCHKA18(2), TOCHKA17(2), pt62(2), pt72(2), TOCHKA19(2), pt31(2), pt113(2), pt7(2), pt73(2) As Double
        Dim centr(2), TOCHKA8(2), TOCHKA9(2), pt23(2), pt24(2), TOCHKA10(2), pt11(2), pt111(2), TOCHKA12(2), TOCHKA13(2), tocka66(2), TOCHKA6(2), TOCHKA7(2), pt13(2), pt14(2), TOCHKA14(2), pt16(2), pt112(2), pt15(2), pt17(2), T4(2), TOCHKA21(2), TOCHKA22(2), pt18(2), pt19(2), TOCHKA23(2) As Double
        ' dobav, dobav5, dobav6 and dobav7 act as flags. A value of 1 means there is no earlier
        ' segment for that line group, so trimming and SOPR are skipped; 0 means there is one.
        Dim sooruj, dobav, dobav5, dobav6, dobav7, A3, B3, C3, Ua3, Ub3, izobr, fltr, A5, B5, C5, Ua5, Ub5, A7, B7, C7, Ua7, Ub7, A11, B11, C11, Ua11, Ub11 As Object
        ' All flags start at 1 for a fresh run with nothing to join to.
        sooruj = 1
        dobav = 1
        dobav5 = 1
        dobav7 = 1
        dobav6 = 1
        Try
            ' When continuing from starBlock, the flags drop to 0 so the very first new segment is
            ' joined to that block.
            If opora <> "" Then
                sooruj = 0
                dobav = 0
                dobav5 = 0
                dobav7 = 0
                dobav6 = 0

                ' Loads the earlier block's dynamic properties and insertion point so its grip
                ' points can be turned into drawing coordinates before the first new block exists.
                MYsystemvariables = starBlock.GetDynamicBlockProperties
                ' Every group base starts at the earlier block's insertion point; each one moves
                ' on separately later.
                pt6 = starBlock.Insertionpoint
                pt8(0) = pt6(0)
                pt8(1) = pt6(1)
                pt8(2) = pt6(2)
                pt9(0) = pt6(0)
                pt9(1) = pt6(1)
                pt9(2) = pt6(2)
                pt10(0) = pt6(0)
                pt10(1) = pt6(1)
                pt10(2) = pt6(2)

                ' Single-line mode (neither CheckBox1 nor CheckBox3). Properties DISTANCE and 12
                ' give the line's start and end offsets. Adding T2 turns them into points pt3 and
                ' pt4, with Z forced to 0 because all joining math is planar.
                If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                    izobr = MYsystemvariables(9).value
                    ptNach1 = MYsystemvariables(DISTANCE).value
                    ptKon1 = MYsystemvariables(12).value
                    ' The offsets are added to T2, which at this point is the start of the next
                    ' segment. This matches the earlier block's end only if that block ends at T2.
                    pt3(0) = ptNach1(0) + T2(0)
                    pt3(1) = ptNach1(1) + T2(1)
                    pt3(2) = 0
                    pt4(0) = ptKon1(0) + T2(0)
                    pt4(1) = ptKon1(1) + T2(1)
                    pt4(2) = 0
                End If
                ' Two-line mode (exactly one of CheckBox1, CheckBox3). Reads four offset pairs
                ' (17/19, 21/23, 29/31, 35/37) into the end-point pairs pt3/pt4, pt13/pt14,
                ' pt18/pt19 and pt23/pt24, one per line group.
                If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                    ptNach1 = MYsystemvariables(17).value
                    ptKon1 = MYsystemvariables(19).value
                    pt3(0) = ptNach1(0) + T2(0)
                    pt3(1) = ptNach1(1) + T2(1)
                    pt3(2) = 0
                    pt4(0) = ptKon1(0) + T2(0)
                    pt4(1) = ptKon1(1) + T2(1)
                    pt4(2) = 0
                    ' Second line group, stored as pt13/pt14.
                    pt11 = MYsystemvariables(21).value
                    pt111 = MYsystemvariables(23).value
                    pt13(0) = pt11(0) + T2(0)
                    pt13(1) = pt11(1) + T2(1)
                    pt13(2) = 0
                    pt14(0) = pt111(0) + T2(0)
                    pt14(1) = pt111(1) + T2(1)
                    pt14(2) = 0
                    ' Pairs 29/31 and 35/37 feed the groups later trimmed against properties 28
                    ' and 34.
                    pt16 = MYsystemvariables(29).value
                    pt112 = MYsystemvariables(31).value
                    pt18(0) = pt16(0) + T2(0)
                    pt18(1) = pt16(1) + T2(1)
                    pt18(2) = 0
                    pt19(0) = pt112(0) + T2(0)
                    pt19(1) = pt112(1) + T2(1)
                    pt19(2) = 0
                    pt31 = MYsystemvariables(35).value
                    pt113 = MYsystemvariables(37).value
                    pt23(0) = pt31(0) + T2(0)
                    pt23(1) = pt31(1) + T2(1)
                    pt23(2) = 0
                    pt24(0) = pt113(0) + T2(0)
                    pt24(1) = pt113(1) + T2(1)
                    pt24(2) = 0
                End If
                ' Three-line mode (both CheckBox1 and CheckBox3). Same as the two-line case, plus
                ' the single-line pair DISTANCE/12, which is kept in pt61/pt71 and pt62/pt72 for
                ' the middle group.
                If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                    ptNach1 = MYsystemvariables(17).value
                    ptKon1 = MYsystemvariables(19).value
                    pt3(0) = ptNach1(0) + T2(0)
                    pt3(1) = ptNach1(1) + T2(1)
                    pt3(2) = 0
                    pt4(0) = ptKon1(0) + T2(0)
                    pt4(1) = ptKon1(1) + T2(1)
                    pt4(2) = 0
                    pt11 = MYsystemvariables(21).value
                    pt111 = MYsystemvariables(23).value
                    pt13(0) = pt11(0) + T2(0)
                    pt13(1) = pt11(1) + T2(1)
                    pt13(2) = 0
                    pt14(0) = pt111(0) + T2(0)
                    pt14(1) = pt111(1) + T2(1)
                    pt14(2) = 0
                    ' The middle group uses its own variables so it does not overwrite pt3/pt4,
                    ' which already hold pair 17/19.
                    pt61 = MYsystemvariables(DISTANCE).value
                    pt71 = MYsystemvariables(12).value
                    pt62(0) = pt61(0) + T2(0)
                    pt62(1) = pt61(1) + T2(1)
                    pt62(2) = 0
                    pt72(0) = pt71(0) + T2(0)
                    pt72(1) = pt71(1) + T2(1)
                    pt72(2) = 0
                    pt16 = MYsystemvariables(29).value
                    pt112 = MYsystemvariables(31).value
                    pt18(0) = pt16(0) + T2(0)
                    pt18(1) = pt16(1) + T2(1)
                    pt18(2) = 0
                    pt19(0) = pt112(0) + T2(0)
                    pt19(1) = pt112(1) + T2(1)
                    pt19(2) = 0
                    pt31 = MYsystemvariables(35).value
                    pt113 = MYsystemvariables(37).value
                    pt23(0) = pt31(0) + T2(0)
                    pt23(1) = pt31(1) + T2(1)
                    pt23(2) = 0
                    pt24(0) = pt113(0) + T2(0)
                    pt24(1) = pt113(1) + T2(1)
                    pt24(2) = 0
                End If
            End If
        Catch ex As Exception
        End Try

        Dim THP1, TOCHKA As Double
        Dim rastslayer, newlayer, nl As Object
        Try
            ' The loop has no exit test. It ends only when a statement outside the inner Try
            ' blocks throws, such as the GetPoint prompt or the arithmetic right after it, and
            ' control jumps to the outer Catch.
            Do

                ' GetPoint draws a rubber band from T2. The picked point is the end of the whole
                ' span, which may be cut into several pieces below.
                ptn1 = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")

                ' Z is forced to 0 so the segment lies in the XY plane whatever elevation the pick
                ' returned.
                ptn1(2) = 0
                pt1(0) = ptn1(0)
                pt1(1) = ptn1(1)
                Dim kolstolb As Integer
                Dim raststolb As Double
                Dim shagstolb As Double
                kolstolb = 1
                ' The span length is reduced by 0.0001 so a span that is an exact multiple of the
                ' maximum piece length is not given an extra piece. Example: a length of 100 with
                ' a maximum of 50 gives 99.9999 / 50 = 1.99, which truncates to 1, plus 1 makes 2
                ' pieces, not 3.
                raststolb = Math.Sqrt(Math.Abs(ptn1(0) - T2(0)) * Math.Abs(ptn1(0) - T2(0)) + Math.Abs(ptn1(1) - T2(1)) * Math.Abs(ptn1(1) - T2(1))) - 0.0001
                Dim shagmaxstolb As Double

                Try
                    ' CheckBox7 turns on splitting; TextBox11 holds the maximum piece length. A
                    ' non-numeric value makes CDbl throw, and the Catch leaves a single piece.
                    If CheckBox7.Checked = True Then


                        raststolb = Math.Sqrt(Math.Abs(ptn1(0) - T2(0)) * Math.Abs(ptn1(0) - T2(0)) + Math.Abs(ptn1(1) - T2(1)) * Math.Abs(ptn1(1) - T2(1))) - 0.0001
                        ' Pieces are added only when the span is longer than the maximum. Example:
                        ' a span of 250 with a maximum of 100 gives Truncate(2.4999) + 1 = 3
                        ' pieces.
                        If CDbl(TextBox11.Text) < raststolb Then kolstolb = Math.Truncate(raststolb / CDbl(TextBox11.Text)) + 1

                    End If

                Catch ex As Exception
                End Try
                ' Equal pieces: each one gets the span length divided by the piece count.
                shagmaxstolb = raststolb / kolstolb

                shagstolb = shagmaxstolb
                ' For each piece, tj counts from 1. Only tj = 1 trims against the earlier block,
                ' because the later pieces lie on the same straight line.
                For tj As Integer = 1 To kolstolb

                    pt2(0) = T2(0)
                    pt2(1) = T2(1)
                    pt2(2) = T2(2)
                    ' The end of this piece lies shagstolb along the direction from T2 to the
                    ' picked point pt1. raststolb is the distance still left, so on the last piece
                    ' the ratio is 1 and the end lands exactly on pt1. Example: with 2 pieces the
                    ' first ratio is 0.5, and the second is 1 from the midpoint.
                    ptn1(0) = pt2(0) + (pt1(0) - pt2(0)) * shagstolb / raststolb
                    ptn1(1) = pt2(1) + (pt1(1) - pt2(1)) * shagstolb / raststolb
                    ptn1(2) = 0
                    ' Shrinks the remaining distance to match T2, which moves to ptn1 at the end
                    ' of this iteration.
                    raststolb = raststolb - shagstolb
                    Try
                        ' A new block is inserted when nothing has been drawn yet in this state
                        ' (RIS = 0) or for the second piece of a split span. In every other case
                        ' the last block is copied, so it keeps all its property values.
                        If RIS = 0 Or tj = 2 Then
                            ЛТ = Nothing
                            ' Insertion is tried up to three times. The second try runs after
                            ' InsertBlock1. If all three fail, a message is shown, ЛТ stays
                            ' Nothing, and the next line throws into this iteration's Catch, so
                            ' the piece is skipped.
                            Try
                                ЛТ = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch ex2 As Exception
                                Try
                                    InsertBlock1()
                                    ЛТ = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                Catch
                                    Try


                                        ЛТ = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)

                                    Catch
                                        ' vbSystemModal keeps the message box above the CAD
                                        ' window, which was brought to the front earlier.
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    End Try
                                End Try

                            End Try

                            ЛТ.Visible = False

                            ПОЛ2 = ЛТ.GetAttributes
                            ' The block is hidden while its properties change and shown again
                            ' after Update, near the end of the iteration.
                            atributistam = ЛТ.GetDynamicBlockProperties
                            ' Assigning a layer that does not exist throws. The Catch then creates
                            ' the layer named in TextBox1, copying the colour and lineweight of
                            ' layer "Кабель_КЛ", and assigns it again. If "Кабель_КЛ" is not
                            ' found, no layer is added, the second assignment throws as well, and
                            ' the block stays on its current layer.
                            Try
                                ЛТ.Layer = TextBox1.Text
                            Catch ex5 As Exception
                                Try
                                    rastslayer = Activdoc.Layers
                                    ' Layers are searched by index because the collection is used
                                    ' late-bound.
                                    For nl = 0 To rastslayer.count - 1
                                        If rastslayer(nl).Name = "Кабель_КЛ" Then
                                            newlayer = Activdoc.Layers.Add(TextBox1.Text)

                                            newlayer.TrueColor = rastslayer(nl).truecolor
                                            newlayer.Linetype = "Continuous"
                                            newlayer.Lineweight = rastslayer(nl).Lineweight

                                            Exit For
                                        End If
                                    Next

                                    ЛТ.Layer = TextBox1.Text
                                Catch
                                End Try
                            End Try
                            ' Marks the block as fresh, so the RIS = 0 branches below fill in its
                            ' visibility and size properties.
                            RIS = 0
                            Try

                                ' Attribute 5 becomes ComboBox4's text, "#", then the grid's
                                ' column 1 values, each followed by "*" and separated by "^".
                                ' Example: rows "A" and "B" with combo text "X" give "X#A*^B*". An
                                ' empty grid gives "X#".
                                If DataGridView1.RowCount > 0 Then
                                    Dim rastvor3 As String
                                    rastvor3 = ""
                                    For row1 As Integer = 0 To DataGridView1.RowCount - 1
                                        If row1 = 0 Then
                                            rastvor3 = CStr(DataGridView1.Item(1, row1).Value) & "*"

                                        Else
                                            ' CStr of an empty cell gives an empty string, so that
                                            ' row adds only "^*" (or "*" for the first row).
                                            rastvor3 = rastvor3 & "^" & CStr(DataGridView1.Item(1, row1).Value) & "*"
                                        End If
                                    Next
                                    ПОЛ2(5).TextString = ComboBox4.Text & "#" & rastvor3

                                Else
                                    ПОЛ2(5).TextString = ComboBox4.Text & "#" & ""
                                End If

                            Catch ex As Exception

                            End Try


                        Else

                            ЛТ = starBlock.Copy
                            ЛТ.Insertionpoint = T2
                            ЛТ.Visible = False
                            ПОЛ2 = ЛТ.GetAttributes
                            ' A copied block starts with the values of the block it was copied
                            ' from, so the RIS = 0 setup below is not repeated for it.
                            atributistam = ЛТ.GetDynamicBlockProperties

                        End If

                        ' The angle comes from the CAD utility and the length from the plain
                        ' planar distance. The length uses the true distance, not the span reduced
                        ' by 0.0001.
                        THP1 = Activdoc.Utility.AngleFromXAxis(T2, ptn1)
                        TOCHKA = Math.Sqrt((T2(0) - ptn1(0)) * (T2(0) - ptn1(0)) + (T2(1) - ptn1(1)) * (T2(1) - ptn1(1)))
                        Try
                            ' For NanoCAD the angle is taken from a temporary line between the
                            ' same two points, which is deleted right away.
                            If progIDstr = "NanoCAD.Application" Then
                                Dim lineNC As Object = Activdoc.ModelSpace.AddLine(T2, ptn1)
                                THP1 = lineNC.Angle
                                lineNC.delete()
                            End If
                        Catch ex As Exception
                        End Try
                        ПОЛ2(0).TextString = TextBox2.Text & TextBox3.Text


                        ' Dynamic property 3 receives the length and 4 the angle, so the block
                        ' stretches from T2 to ptn1.
                        atributistam(3).value = TOCHKA
                        atributistam(4).value = THP1

                        ' Attributes and joining are handled only for the first two pieces. Pieces
                        ' from the third on are copies of the second and change only length and
                        ' angle.
                        If tj <= 2 Then
                            Try
                                ' Single-line mode. CheckBox4 chooses between the plain line and
                                ' the line with ВОЛС.
                                If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                                    If CheckBox4.Checked = False Then
                                        ' The visibility label in property 8 is written only on
                                        ' freshly inserted blocks.
                                        If RIS = 0 Then atributistam(8).value = CStr("1) 1 Линия")
                                        ' ComboBox1 index 1 or 2 joins by calling SOPR, and only
                                        ' on the first piece and only when an earlier segment
                                        ' exists (dobav = 0). Index 0 joins by trimming both lines
                                        ' to their intersection instead.
                                        If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And tj = 1 Then
                                            If dobav = 0 Then
                                                ' A typed comma becomes a point and the text is parsed
                                                ' with the invariant culture, so either separator is
                                                ' read as the decimal separator.
                                                Dim rasst As Double = Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)

                                                Dim mico As String = TextBox1.Text

                                                SOPR(atributistam, MYsystemvariables, rasst, T2, pt6, mico)

                                            End If
                                            ' After the first handled piece, the next picked span
                                            ' has an earlier segment to join to.
                                            dobav = 0
                                        End If
                                    Else
                                        If RIS = 0 Then

                                            atributistam(8).value = CStr("2) 1 Линия с ВОЛС")
                                            ' Button2.Tag "1" maps to 0 in property 15, anything
                                            ' else to 1. CShort gives the property a 16-bit
                                            ' integer value.
                                            If Button2.Tag = "1" Then
                                                atributistam(15).value = CShort(0)
                                            Else
                                                atributistam(15).value = CShort(1)
                                            End If
                                            ' CDbl parses with the current culture. Replacing a
                                            ' point with a comma suits cultures whose decimal
                                            ' separator is a comma.
                                            atributistam(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                        End If
                                        ' Trimming mode. On the first piece, the new block's line
                                        ' (offsets DISTANCE and 12 plus T2) is intersected with
                                        ' the earlier block's line pt3–pt4.
                                        If ComboBox1.SelectedIndex = 0 Then
                                            If dobav = 0 And tj = 1 Then
                                                ' The old value of property 11 is kept in fltr
                                                ' before trimming changes it.
                                                fltr = atributistam(11).value

                                                ptNachN = atributistam(DISTANCE).value
                                                ptKonN = atributistam(12).value
                                                TOCHKA3(0) = ptNachN(0) + T2(0)
                                                TOCHKA3(1) = ptNachN(1) + T2(1)
                                                TOCHKA3(2) = 0
                                                TOCHKA5(0) = ptKonN(0) + T2(0)
                                                TOCHKA5(1) = ptKonN(1) + T2(1)
                                                TOCHKA5(2) = 0

                                                ' A3 is the cross product of the two line
                                                ' directions. Ua3 = B3 / A3 is the fraction along
                                                ' TOCHKA3→TOCHKA5 where the infinite lines cross.
                                                ' Example: new line (100,-5)–(100,50) against old
                                                ' line (0,0)–(100,0) gives A3 = 5500, B3 = 500, Ua3
                                                ' ≈ 0.0909, crossing at (100,0).
                                                A3 = (TOCHKA3(0) - TOCHKA5(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (pt4(0) - pt3(0))
                                                B3 = (TOCHKA3(0) - pt3(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - pt3(1)) * (pt4(0) - pt3(0))
                                                C3 = (TOCHKA3(0) - TOCHKA5(0)) * (TOCHKA3(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (TOCHKA3(0) - pt3(0))
                                                ' A3 = 0 means the lines are parallel. No crossing
                                                ' exists, so neither block is trimmed.
                                                If A3 <> 0 Then


                                                    Ua3 = B3 / A3
                                                    Ub3 = C3 / A3
                                                    TOCHKA4(0) = TOCHKA3(0) + Ua3 * (TOCHKA5(0) - TOCHKA3(0))
                                                    TOCHKA4(1) = TOCHKA3(1) + Ua3 * (TOCHKA5(1) - TOCHKA3(1))

                                                    ' Property 11 of the new block becomes the distance
                                                    ' from its end-grip offset to the crossing point
                                                    ' expressed relative to T2. In the example, the end
                                                    ' offset (0,50) and crossing (0,0) give 50.
                                                    atributistam(11).value = Math.Sqrt((ptKonN(0) - (TOCHKA4(0) - T2(0))) * (ptKonN(0) - (TOCHKA4(0) - T2(0))) + (ptKonN(1) - (TOCHKA4(1) - T2(1))) * (ptKonN(1) - (TOCHKA4(1) - T2(1))))

                                                    ' Property 9 of the earlier block becomes the
                                                    ' distance from its start-grip offset to the
                                                    ' crossing point relative to that block's insertion
                                                    ' point pt6. In the example, with start offset (0,0)
                                                    ' and pt6 at (0,0), the crossing at (100,0) gives
                                                    ' 100.
                                                    MYsystemvariables(9).value = Math.Sqrt((ptNach1(0) - (TOCHKA4(0) - pt6(0))) * (ptNach1(0) - (TOCHKA4(0) - pt6(0))) + (ptNach1(1) - (TOCHKA4(1) - pt6(1))) * (ptNach1(1) - (TOCHKA4(1) - pt6(1))))

                                                End If
                                            End If
                                            ' After the join, pt3/pt4 are refreshed from the new
                                            ' block. The next picked span then trims against this
                                            ' block's line instead of the earlier one.
                                            dobav = 0

                                            izobr = atributistam(9).value
                                            ptNach1 = atributistam(DISTANCE).value
                                            ptKon1 = atributistam(12).value

                                            pt3(0) = ptNach1(0) + T2(0)
                                            pt3(1) = ptNach1(1) + T2(1)
                                            pt3(2) = 0
                                            pt4(0) = ptKon1(0) + T2(0)
                                            pt4(1) = ptKon1(1) + T2(1)
                                            pt4(2) = 0

                                        End If

                                        ' Same SOPR call as in the plain single-line case, used
                                        ' here for the line with ВОЛС.
                                        If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And tj = 1 Then
                                            If dobav = 0 Then
                                                Dim rasst As Double = Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)

                                                Dim mico As String = TextBox1.Text

                                                SOPR(atributistam, MYsystemvariables, rasst, T2, pt6, mico)

                                            End If
                                            dobav = 0
                                        End If

                                    End If
                                End If

                                ' Two-line mode handling for the new block.
                                If ((CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True)) Then

                                    If RIS = 0 Then


                                        ' Properties 24 and 26 both get half of TextBox4 (when
                                        ' CheckBox1 is set) or half of TextBox5 (when CheckBox3 is
                                        ' set).
                                        If CheckBox1.Checked = True Then
                                            atributistam(24).value = CDbl(TextBox4.Text) / 2
                                            atributistam(26).value = CDbl(TextBox4.Text) / 2
                                        Else
                                            atributistam(24).value = CDbl(TextBox5.Text) / 2
                                            atributistam(26).value = CDbl(TextBox5.Text) / 2
                                        End If
                                        ' And binds tighter than Or, so this reads (CheckBox1 and
                                        ' not CheckBox5) or (not CheckBox6 and CheckBox3). The
                                        ' label can be replaced by the ВОЛС labels set further
                                        ' below.
                                        If CheckBox1.Checked = True And CheckBox5.Checked = False Or CheckBox6.Checked = False And CheckBox3.Checked = True Then atributistam(8).value = CStr("3) 2 Линии")


                                    End If
                                    ' Two lines are trimmed at once. Pair 17/19 is crossed with
                                    ' pt3–pt4, which updates properties 18 (new) and 16 (earlier).
                                    ' Pair 21/23 is crossed with pt13–pt14, which updates 22 (new)
                                    ' and 20 (earlier).
                                    If ComboBox1.SelectedIndex = 0 Then
                                        If dobav = 0 And tj = 1 Then


                                            ptNachN = atributistam(17).value
                                            ptKonN = atributistam(19).value
                                            TOCHKA12 = atributistam(21).value
                                            TOCHKA13 = atributistam(23).value
                                            TOCHKA3(0) = ptNachN(0) + T2(0)
                                            TOCHKA3(1) = ptNachN(1) + T2(1)
                                            TOCHKA3(2) = 0
                                            TOCHKA5(0) = ptKonN(0) + T2(0)
                                            TOCHKA5(1) = ptKonN(1) + T2(1)
                                            TOCHKA5(2) = 0
                                            TOCHKA6(0) = TOCHKA12(0) + T2(0)
                                            TOCHKA6(1) = TOCHKA12(1) + T2(1)
                                            TOCHKA3(2) = 0
                                            TOCHKA7(0) = TOCHKA13(0) + T2(0)
                                            TOCHKA7(1) = TOCHKA13(1) + T2(1)
                                            TOCHKA5(2) = 0

                                            ' Same crossing formula as in single-line mode,
                                            ' applied to the first line pair.
                                            A3 = (TOCHKA3(0) - TOCHKA5(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (pt4(0) - pt3(0))
                                            B3 = (TOCHKA3(0) - pt3(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - pt3(1)) * (pt4(0) - pt3(0))
                                            C3 = (TOCHKA3(0) - TOCHKA5(0)) * (TOCHKA3(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (TOCHKA3(0) - pt3(0))

                                            ' Iold, Ipl and Nnew play the roles of A3, B3 and C3
                                            ' for the second line pair. Only A3 is tested before
                                            ' dividing.
                                            Dim Iold As Object = (TOCHKA6(0) - TOCHKA7(0)) * (pt14(1) - pt13(1)) - (TOCHKA6(1) - TOCHKA7(1)) * (pt14(0) - pt13(0))
                                            Dim Ipl As Object = (TOCHKA6(0) - pt13(0)) * (pt14(1) - pt13(1)) - (TOCHKA6(1) - pt13(1)) * (pt14(0) - pt13(0))
                                            Dim Nnew As Object = (TOCHKA6(0) - TOCHKA7(0)) * (TOCHKA6(1) - pt13(1)) - (TOCHKA6(1) - TOCHKA7(1)) * (TOCHKA6(0) - pt13(0))

                                            If A3 <> 0 Then


                                                Ua3 = B3 / A3
                                                Ub3 = C3 / A3
                                                TOCHKA4(0) = TOCHKA3(0) + Ua3 * (TOCHKA5(0) - TOCHKA3(0))
                                                TOCHKA4(1) = TOCHKA3(1) + Ua3 * (TOCHKA5(1) - TOCHKA3(1))

                                                atributistam(18).value = Math.Sqrt((ptKonN(0) - (TOCHKA4(0) - T2(0))) * (ptKonN(0) - (TOCHKA4(0) - T2(0))) + (ptKonN(1) - (TOCHKA4(1) - T2(1))) * (ptKonN(1) - (TOCHKA4(1) - T2(1))))

                                                MYsystemvariables(16).value = Math.Sqrt((ptNach1(0) - (TOCHKA4(0) - pt6(0))) * (ptNach1(0) - (TOCHKA4(0) - pt6(0))) + (ptNach1(1) - (TOCHKA4(1) - pt6(1))) * (ptNach1(1) - (TOCHKA4(1) - pt6(1))))

                                                ' Ua4 places the second crossing on TOCHKA6→TOCHKA7,
                                                ' just as Ua3 does for the first pair.
                                                Dim Ua4 As Object = Ipl / Iold
                                                Dim Ub4 As Object = Nnew / Iold
                                                TOCHKA14(0) = TOCHKA6(0) + Ua4 * (TOCHKA7(0) - TOCHKA6(0))
                                                TOCHKA14(1) = TOCHKA6(1) + Ua4 * (TOCHKA7(1) - TOCHKA6(1))

                                                atributistam(22).value = Math.Sqrt((TOCHKA13(0) - (TOCHKA14(0) - T2(0))) * (TOCHKA13(0) - (TOCHKA14(0) - T2(0))) + (TOCHKA13(1) - (TOCHKA14(1) - T2(1))) * (TOCHKA13(1) - (TOCHKA14(1) - T2(1))))


                                                ' The earlier block's second line is measured from
                                                ' pt11, its start offset, to the crossing point
                                                ' relative to pt6.
                                                MYsystemvariables(20).value = Math.Sqrt((pt11(0) - (TOCHKA14(0) - pt6(0))) * (pt11(0) - (TOCHKA14(0) - pt6(0))) + (pt11(1) - (TOCHKA14(1) - pt6(1))) * (pt11(1) - (TOCHKA14(1) - pt6(1))))

                                            End If
                                        End If
                                        dobav = 0

                                        ' Both line pairs are refreshed from the new block for the
                                        ' next join.
                                        ptNach1 = atributistam(17).value
                                        ptKon1 = atributistam(19).value
                                        pt3(0) = ptNach1(0) + T2(0)
                                        pt3(1) = ptNach1(1) + T2(1)
                                        pt3(2) = 0
                                        pt4(0) = ptKon1(0) + T2(0)
                                        pt4(1) = ptKon1(1) + T2(1)
                                        pt4(2) = 0
                                        pt11 = atributistam(21).value
                                        pt111 = atributistam(23).value
                                        pt13(0) = pt11(0) + T2(0)
                                        pt13(1) = pt11(1) + T2(1)
                                        pt13(2) = 0
                                        pt14(0) = pt111(0) + T2(0)
                                        pt14(1) = pt111(1) + T2(1)
                                        pt14(2) = 0

                                    End If

                                    ' Upper ВОЛС group: CheckBox5, or CheckBox3 together with
                                    ' CheckBox4. Its value comes from TextBox6 when CheckBox3 is
                                    ' off and from TextBox7 when it is on, and it goes to property
                                    ' 32, with the flip state in property 40.
                                    If CheckBox5.Checked = True Or CheckBox3.Checked = True And CheckBox4.Checked = True Then
                                        If RIS = 0 Then

                                            If CheckBox3.Checked = False Then
                                                atributistam(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                                If Button1.Tag = "1" Then
                                                    atributistam(40).value = CShort(0)
                                                Else
                                                    atributistam(40).value = CShort(1)
                                                End If
                                            Else
                                                atributistam(32).value = CDbl(TextBox7.Text.Replace(".", ","))
                                                If Button2.Tag = "1" Then
                                                    atributistam(40).value = CShort(0)
                                                Else
                                                    atributistam(40).value = CShort(1)
                                                End If
                                            End If
                                        End If
                                        ' Trims pair 29/31 of the new block against pt18–pt19 of
                                        ' the earlier one, which updates properties 30 (new) and
                                        ' 28 (earlier). This group uses its own flag, dobav7.
                                        If ComboBox1.SelectedIndex = 0 Then
                                            If dobav7 = 0 And tj = 1 Then
                                                pt15 = atributistam(29).value
                                                pt17 = atributistam(31).value
                                                TOCHKA21(0) = pt15(0) + T2(0)
                                                TOCHKA21(1) = pt15(1) + T2(1)
                                                TOCHKA21(2) = 0
                                                TOCHKA22(0) = pt17(0) + T2(0)
                                                TOCHKA22(1) = pt17(1) + T2(1)
                                                TOCHKA22(2) = 0

                                                A7 = (TOCHKA21(0) - TOCHKA22(0)) * (pt19(1) - pt18(1)) - (TOCHKA21(1) - TOCHKA22(1)) * (pt19(0) - pt18(0))
                                                B7 = (TOCHKA21(0) - pt18(0)) * (pt19(1) - pt18(1)) - (TOCHKA21(1) - pt18(1)) * (pt19(0) - pt18(0))
                                                C7 = (TOCHKA21(0) - TOCHKA22(0)) * (TOCHKA21(1) - pt18(1)) - (TOCHKA21(1) - TOCHKA22(1)) * (TOCHKA21(0) - pt18(0))
                                                If A7 <> 0 Then


                                                    Ua7 = B7 / A7
                                                    Ub7 = C7 / A7
                                                    TOCHKA23(0) = TOCHKA21(0) + Ua7 * (TOCHKA22(0) - TOCHKA21(0))
                                                    TOCHKA23(1) = TOCHKA21(1) + Ua7 * (TOCHKA22(1) - TOCHKA21(1))

                                                    atributistam(30).value = Math.Sqrt((pt17(0) - (TOCHKA23(0) - T2(0))) * (pt17(0) - (TOCHKA23(0) - T2(0))) + (pt17(1) - (TOCHKA23(1) - T2(1))) * (pt17(1) - (TOCHKA23(1) - T2(1))))

                                                    ' pt8 is the insertion point of the last block on
                                                    ' which this group was handled, not necessarily the
                                                    ' block drawn just before.
                                                    MYsystemvariables(28).value = Math.Sqrt((pt16(0) - (TOCHKA23(0) - pt8(0))) * (pt16(0) - (TOCHKA23(0) - pt8(0))) + (pt16(1) - (TOCHKA23(1) - pt8(1))) * (pt16(1) - (TOCHKA23(1) - pt8(1))))

                                                End If

                                            End If
                                            dobav7 = 0
                                            pt16 = atributistam(29).value
                                            pt112 = atributistam(31).value
                                            pt18(0) = pt16(0) + T2(0)
                                            pt18(1) = pt16(1) + T2(1)
                                            pt18(2) = 0
                                            pt19(0) = pt112(0) + T2(0)
                                            pt19(1) = pt112(1) + T2(1)
                                            pt19(2) = 0

                                        End If


                                        ' Moves this group's base to the current block so the next
                                        ' join measures from here.
                                        pt8(0) = T2(0)
                                        pt8(1) = T2(1)
                                        pt8(2) = T2(2)
                                    End If
                                    ' Lower ВОЛС group: CheckBox4 with CheckBox1, or CheckBox6. It
                                    ' writes property 38, with the flip state in property 41, and
                                    ' trims pair 35/37 against pt23–pt24, which updates properties
                                    ' 36 and 34, guarded by dobav5.
                                    If (CheckBox4.Checked = True And CheckBox1.Checked = True) Or CheckBox6.Checked = True Then
                                        If RIS = 0 Then

                                            If CheckBox1.Checked Then
                                                atributistam(38).value = CDbl(TextBox7.Text.Replace(".", ","))
                                                If Button2.Tag = "1" Then
                                                    atributistam(41).value = CShort(0)
                                                Else
                                                    atributistam(41).value = CShort(1)
                                                End If
                                            Else
                                                atributistam(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                                If Button3.Tag = "1" Then
                                                    atributistam(41).value = CShort(0)
                                                Else
                                                    atributistam(41).value = CShort(1)
                                                End If
                                            End If
                                        End If
                                        If ComboBox1.SelectedIndex = 0 Then
                                            If dobav5 = 0 And tj = 1 Then
                                                pt7 = atributistam(35).value
                                                pt73 = atributistam(37).value
                                                TOCHKA8(0) = pt7(0) + T2(0)
                                                TOCHKA8(1) = pt7(1) + T2(1)
                                                TOCHKA8(2) = 0
                                                TOCHKA9(0) = pt73(0) + T2(0)
                                                TOCHKA9(1) = pt73(1) + T2(1)
                                                TOCHKA9(2) = 0

                                                A5 = (TOCHKA8(0) - TOCHKA9(0)) * (pt24(1) - pt23(1)) - (TOCHKA8(1) - TOCHKA9(1)) * (pt24(0) - pt23(0))
                                                B5 = (TOCHKA8(0) - pt23(0)) * (pt24(1) - pt23(1)) - (TOCHKA8(1) - pt23(1)) * (pt24(0) - pt23(0))
                                                C5 = (TOCHKA8(0) - TOCHKA9(0)) * (TOCHKA8(1) - pt23(1)) - (TOCHKA8(1) - TOCHKA9(1)) * (TOCHKA8(0) - pt23(0))
                                                If A5 <> 0 Then
                                                    Ua5 = B5 / A5
                                                    Ub5 = C5 / A5

                                                    TOCHKA10(0) = TOCHKA8(0) + Ua5 * (TOCHKA9(0) - TOCHKA8(0))
                                                    TOCHKA10(1) = TOCHKA8(1) + Ua5 * (TOCHKA9(1) - TOCHKA8(1))

                                                    atributistam(36).value = Math.Sqrt((pt73(0) - (TOCHKA10(0) - T2(0))) * (pt73(0) - (TOCHKA10(0) - T2(0))) + (pt73(1) - (TOCHKA10(1) - T2(1))) * (pt73(1) - (TOCHKA10(1) - T2(1))))

                                                    ' The earlier block is measured from pt9, this
                                                    ' group's own base point.
                                                    MYsystemvariables(34).value = Math.Sqrt((pt31(0) - (TOCHKA10(0) - pt9(0))) * (pt31(0) - (TOCHKA10(0) - pt9(0))) + (pt31(1) - (TOCHKA10(1) - pt9(1))) * (pt31(1) - (TOCHKA10(1) - pt9(1))))

                                                End If


                                            End If
                                            dobav5 = 0
                                            pt31 = atributistam(35).value
                                            pt113 = atributistam(37).value
                                            pt23(0) = pt31(0) + T2(0)
                                            pt23(1) = pt31(1) + T2(1)
                                            pt23(2) = 0
                                            pt24(0) = pt113(0) + T2(0)
                                            pt24(1) = pt113(1) + T2(1)
                                            pt24(2) = 0
                                        End If


                                        ' Moves this group's base to the current block.
                                        pt9(0) = T2(0)
                                        pt9(1) = T2(1)
                                        pt9(2) = T2(2)
                                    End If
                                    ' Picks the two-line ВОЛС visibility label from the checkbox
                                    ' combination. A later match overwrites an earlier one.
                                    If RIS = 0 Then
                                        Try
                                            If (CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True) Or (CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True) Then

                                                atributistam(8).value = CStr("5) 2 Линии с ВОЛС (1 шт.в)")
                                            End If
                                            If (CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True) Or (CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True) Then


                                                atributistam(8).value = CStr("6) 2 Линии с ВОЛС (1 шт.н)")
                                            End If
                                            If (CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox1.Checked = True) Or (CheckBox6.Checked = True And CheckBox4.Checked = True And CheckBox3.Checked = True) Then

                                                atributistam(8).value = CStr("4) 2 Линии с ВОЛС (2 шт.)")
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' SOPR path for two-line mode; it gets pt6 as the earlier
                                    ' block's base.
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And tj = 1 Then
                                        If dobav = 0 Then
                                            Dim rasst As Double = Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)

                                            Dim mico As String = TextBox1.Text
                                            SOPR(atributistam, MYsystemvariables, rasst, T2, pt6, mico)
                                        End If
                                        dobav = 0
                                    End If
                                End If
                                ' Three-line mode. Properties 24 and 26 take the full values of
                                ' TextBox4 and TextBox5, not half.
                                If CheckBox1.Checked = True And CheckBox3.Checked = True Then

                                    If RIS = 0 Then

                                        atributistam(24).value = CDbl(TextBox4.Text)
                                        atributistam(26).value = CDbl(TextBox5.Text)
                                    End If
                                    ' The two outer lines are trimmed exactly as in two-line mode,
                                    ' through properties 18/16 and 22/20.
                                    If ComboBox1.SelectedIndex = 0 Then

                                        If dobav = 0 And tj = 1 Then
                                            ptNachN = atributistam(17).value
                                            ptKonN = atributistam(19).value
                                            TOCHKA12 = atributistam(21).value
                                            TOCHKA13 = atributistam(23).value
                                            TOCHKA3(0) = ptNachN(0) + T2(0)
                                            TOCHKA3(1) = ptNachN(1) + T2(1)
                                            TOCHKA3(2) = 0
                                            TOCHKA5(0) = ptKonN(0) + T2(0)
                                            TOCHKA5(1) = ptKonN(1) + T2(1)
                                            TOCHKA5(2) = 0
                                            TOCHKA6(0) = TOCHKA12(0) + T2(0)
                                            TOCHKA6(1) = TOCHKA12(1) + T2(1)
                                            TOCHKA3(2) = 0
                                            TOCHKA7(0) = TOCHKA13(0) + T2(0)
                                            TOCHKA7(1) = TOCHKA13(1) + T2(1)
                                            TOCHKA5(2) = 0

                                            A3 = (TOCHKA3(0) - TOCHKA5(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (pt4(0) - pt3(0))
                                            B3 = (TOCHKA3(0) - pt3(0)) * (pt4(1) - pt3(1)) - (TOCHKA3(1) - pt3(1)) * (pt4(0) - pt3(0))
                                            C3 = (TOCHKA3(0) - TOCHKA5(0)) * (TOCHKA3(1) - pt3(1)) - (TOCHKA3(1) - TOCHKA5(1)) * (TOCHKA3(0) - pt3(0))

                                            Dim Iold As Object = (TOCHKA6(0) - TOCHKA7(0)) * (pt14(1) - pt13(1)) - (TOCHKA6(1) - TOCHKA7(1)) * (pt14(0) - pt13(0))
                                            Dim Ipl As Object = (TOCHKA6(0) - pt13(0)) * (pt14(1) - pt13(1)) - (TOCHKA6(1) - pt13(1)) * (pt14(0) - pt13(0))
                                            Dim Nnew As Object = (TOCHKA6(0) - TOCHKA7(0)) * (TOCHKA6(1) - pt13(1)) - (TOCHKA6(1) - TOCHKA7(1)) * (TOCHKA6(0) - pt13(0))

                                            If A3 <> 0 Then


                                                Ua3 = B3 / A3
                                                Ub3 = C3 / A3
                                                TOCHKA4(0) = TOCHKA3(0) + Ua3 * (TOCHKA5(0) - TOCHKA3(0))
                                                TOCHKA4(1) = TOCHKA3(1) + Ua3 * (TOCHKA5(1) - TOCHKA3(1))

                                                atributistam(18).value = Math.Sqrt((ptKonN(0) - (TOCHKA4(0) - T2(0))) * (ptKonN(0) - (TOCHKA4(0) - T2(0))) + (ptKonN(1) - (TOCHKA4(1) - T2(1))) * (ptKonN(1) - (TOCHKA4(1) - T2(1))))

                                                MYsystemvariables(16).value = Math.Sqrt((ptNach1(0) - (TOCHKA4(0) - pt6(0))) * (ptNach1(0) - (TOCHKA4(0) - pt6(0))) + (ptNach1(1) - (TOCHKA4(1) - pt6(1))) * (ptNach1(1) - (TOCHKA4(1) - pt6(1))))

                                                Dim Ua4 As Object = Ipl / Iold
                                                Dim Ub4 As Object = Nnew / Iold
                                                TOCHKA14(0) = TOCHKA6(0) + Ua4 * (TOCHKA7(0) - TOCHKA6(0))
                                                TOCHKA14(1) = TOCHKA6(1) + Ua4 * (TOCHKA7(1) - TOCHKA6(1))

                                                atributistam(22).value = Math.Sqrt((TOCHKA13(0) - (TOCHKA14(0) - T2(0))) * (TOCHKA13(0) - (TOCHKA14(0) - T2(0))) + (TOCHKA13(1) - (TOCHKA14(1) - T2(1))) * (TOCHKA13(1) - (TOCHKA14(1) - T2(1))))


                                                MYsystemvariables(20).value = Math.Sqrt((pt11(0) - (TOCHKA14(0) - pt6(0))) * (pt11(0) - (TOCHKA14(0) - pt6(0))) + (pt11(1) - (TOCHKA14(1) - pt6(1))) * (pt11(1) - (TOCHKA14(1) - pt6(1))))

                                            End If


                                        End If
                                        dobav = 0
                                        ptNach1 = atributistam(17).value
                                        ptKon1 = atributistam(19).value
                                        pt3(0) = ptNach1(0) + T2(0)
                                        pt3(1) = ptNach1(1) + T2(1)
                                        pt3(2) = 0
                                        pt4(0) = ptKon1(0) + T2(0)
                                        pt4(1) = ptKon1(1) + T2(1)
                                        pt4(2) = 0
                                        pt11 = atributistam(21).value
                                        pt111 = atributistam(23).value
                                        pt13(0) = pt11(0) + T2(0)
                                        pt13(1) = pt11(1) + T2(1)
                                        pt13(2) = 0
                                        pt14(0) = pt111(0) + T2(0)
                                        pt14(1) = pt111(1) + T2(1)
                                        pt14(2) = 0
                                    End If

                                    ' Middle ВОЛС line. It uses the single-line pair DISTANCE/12,
                                    ' crossed with pt62–pt72 and measured against base pt10, and
                                    ' it updates properties 11 (new) and 9 (earlier).
                                    If CheckBox4.Checked = True Then


                                        If RIS = 0 Then
                                            If Button2.Tag = "1" Then
                                                atributistam(15).value = CShort(0)
                                            Else
                                                atributistam(15).value = CShort(1)
                                            End If
                                            atributistam(13).value = CDbl(TextBox7.Text.Replace(".", ","))

                                        End If
                                        ' This group's trim shares the dobav flag with the outer
                                        ' lines. That flag is already 0 by now, so the test passes
                                        ' whenever the outer lines had an earlier segment.
                                        If ComboBox1.SelectedIndex = 0 And tj = 1 Then

                                            If dobav = 0 Then

                                                TOCHKA16 = atributistam(DISTANCE).value
                                                TOCHKA15 = atributistam(12).value
                                                TOCHKA18(0) = TOCHKA16(0) + T2(0)
                                                TOCHKA18(1) = TOCHKA16(1) + T2(1)
                                                TOCHKA18(2) = 0
                                                TOCHKA17(0) = TOCHKA15(0) + T2(0)
                                                TOCHKA17(1) = TOCHKA15(1) + T2(1)
                                                TOCHKA17(2) = 0

                                                A11 = (TOCHKA18(0) - TOCHKA17(0)) * (pt72(1) - pt62(1)) - (TOCHKA18(1) - TOCHKA17(1)) * (pt72(0) - pt62(0))
                                                B11 = (TOCHKA18(0) - pt62(0)) * (pt72(1) - pt62(1)) - (TOCHKA18(1) - pt62(1)) * (pt72(0) - pt62(0))
                                                C11 = (TOCHKA18(0) - TOCHKA17(0)) * (TOCHKA18(1) - pt62(1)) - (TOCHKA18(1) - TOCHKA17(1)) * (TOCHKA18(0) - pt62(0))
                                                If A11 <> 0 Then


                                                    Ua11 = B11 / A11
                                                    Ub11 = C11 / A11
                                                    TOCHKA19(0) = TOCHKA18(0) + Ua11 * (TOCHKA17(0) - TOCHKA18(0))
                                                    TOCHKA19(1) = TOCHKA18(1) + Ua11 * (TOCHKA17(1) - TOCHKA18(1))

                                                    atributistam(11).value = Math.Sqrt((TOCHKA15(0) - (TOCHKA19(0) - T2(0))) * (TOCHKA15(0) - (TOCHKA19(0) - T2(0))) + (TOCHKA15(1) - (TOCHKA19(1) - T2(1))) * (TOCHKA15(1) - (TOCHKA19(1) - T2(1))))

                                                    ' pt61 is the earlier block's start offset for the
                                                    ' middle line, set from starBlock or from the last
                                                    ' block on which this group ran.
                                                    MYsystemvariables(9).value = Math.Sqrt((pt61(0) - (TOCHKA19(0) - pt10(0))) * (pt61(0) - (TOCHKA19(0) - pt10(0))) + (pt61(1) - (TOCHKA19(1) - pt10(1))) * (pt61(1) - (TOCHKA19(1) - pt10(1))))

                                                End If

                                            End If
                                            dobav = 0

                                            ' Refreshes the middle-line offsets and points from
                                            ' the new block for the next join.
                                            pt61 = atributistam(DISTANCE).value
                                            pt71 = atributistam(12).value


                                            pt62(0) = pt61(0) + T2(0)
                                            pt62(1) = pt61(1) + T2(1)
                                            pt62(2) = 0
                                            pt72(0) = pt71(0) + T2(0)
                                            pt72(1) = pt71(1) + T2(1)
                                            pt72(2) = 0

                                        End If
                                        ' Moves the middle group's base to the current block.
                                        pt10(0) = T2(0)
                                        pt10(1) = T2(1)
                                        pt10(2) = T2(2)
                                    End If

                                    ' Upper ВОЛС line in three-line mode: property 32 from
                                    ' TextBox6 and flip property 40 from Button1.Tag, then the
                                    ' same 29/31 trim as in two-line mode.
                                    If CheckBox5.Checked = True Then

                                        If RIS = 0 Then

                                            atributistam(32).value = CDbl(TextBox6.Text.Replace(".", ","))

                                            If Button1.Tag = "1" Then
                                                atributistam(40).value = CShort(0)
                                            Else
                                                atributistam(40).value = CShort(1)
                                            End If
                                        End If
                                        If ComboBox1.SelectedIndex = 0 Then

                                            If dobav7 = 0 And tj = 1 Then
                                                pt15 = atributistam(29).value
                                                pt17 = atributistam(31).value
                                                TOCHKA21(0) = pt15(0) + T2(0)
                                                TOCHKA21(1) = pt15(1) + T2(1)
                                                TOCHKA21(2) = 0
                                                TOCHKA22(0) = pt17(0) + T2(0)
                                                TOCHKA22(1) = pt17(1) + T2(1)
                                                TOCHKA22(2) = 0

                                                A7 = (TOCHKA21(0) - TOCHKA22(0)) * (pt19(1) - pt18(1)) - (TOCHKA21(1) - TOCHKA22(1)) * (pt19(0) - pt18(0))
                                                B7 = (TOCHKA21(0) - pt18(0)) * (pt19(1) - pt18(1)) - (TOCHKA21(1) - pt18(1)) * (pt19(0) - pt18(0))
                                                C7 = (TOCHKA21(0) - TOCHKA22(0)) * (TOCHKA21(1) - pt18(1)) - (TOCHKA21(1) - TOCHKA22(1)) * (TOCHKA21(0) - pt18(0))
                                                If A7 <> 0 Then


                                                    Ua7 = B7 / A7
                                                    Ub7 = C7 / A7
                                                    TOCHKA23(0) = TOCHKA21(0) + Ua7 * (TOCHKA22(0) - TOCHKA21(0))
                                                    TOCHKA23(1) = TOCHKA21(1) + Ua7 * (TOCHKA22(1) - TOCHKA21(1))

                                                    atributistam(30).value = Math.Sqrt((pt17(0) - (TOCHKA23(0) - T2(0))) * (pt17(0) - (TOCHKA23(0) - T2(0))) + (pt17(1) - (TOCHKA23(1) - T2(1))) * (pt17(1) - (TOCHKA23(1) - T2(1))))

                                                    MYsystemvariables(28).value = Math.Sqrt((pt16(0) - (TOCHKA23(0) - pt8(0))) * (pt16(0) - (TOCHKA23(0) - pt8(0))) + (pt16(1) - (TOCHKA23(1) - pt8(1))) * (pt16(1) - (TOCHKA23(1) - pt8(1))))

                                                End If

                                            End If
                                            dobav7 = 0
                                            pt16 = atributistam(29).value
                                            pt112 = atributistam(31).value
                                            pt18(0) = pt16(0) + T2(0)
                                            pt18(1) = pt16(1) + T2(1)
                                            pt18(2) = 0
                                            pt19(0) = pt112(0) + T2(0)
                                            pt19(1) = pt112(1) + T2(1)
                                            pt19(2) = 0
                                        End If


                                        pt8(0) = T2(0)
                                        pt8(1) = T2(1)
                                        pt8(2) = T2(2)
                                    End If
                                    ' Lower ВОЛС line in three-line mode: property 38 from
                                    ' TextBox8 and flip property 41 from Button3.Tag, then the
                                    ' 35/37 trim.
                                    If CheckBox6.Checked = True Then

                                        If RIS = 0 Then
                                            If Button3.Tag = "1" Then
                                                atributistam(41).value = CShort(0)
                                            Else
                                                atributistam(41).value = CShort(1)
                                            End If
                                            atributistam(38).value = CDbl(TextBox8.Text.Replace(".", ","))

                                        End If
                                        If ComboBox1.SelectedIndex = 0 Then

                                            If dobav5 = 0 And tj = 1 Then
                                                pt7 = atributistam(35).value
                                                pt73 = atributistam(37).value
                                                TOCHKA8(0) = pt7(0) + T2(0)
                                                TOCHKA8(1) = pt7(1) + T2(1)
                                                TOCHKA8(2) = 0
                                                TOCHKA9(0) = pt73(0) + T2(0)
                                                TOCHKA9(1) = pt73(1) + T2(1)
                                                TOCHKA9(2) = 0

                                                A5 = (TOCHKA8(0) - TOCHKA9(0)) * (pt24(1) - pt23(1)) - (TOCHKA8(1) - TOCHKA9(1)) * (pt24(0) - pt23(0))
                                                B5 = (TOCHKA8(0) - pt23(0)) * (pt24(1) - pt23(1)) - (TOCHKA8(1) - pt23(1)) * (pt24(0) - pt23(0))
                                                C5 = (TOCHKA8(0) - TOCHKA9(0)) * (TOCHKA8(1) - pt23(1)) - (TOCHKA8(1) - TOCHKA9(1)) * (TOCHKA8(0) - pt23(0))
                                                If A5 <> 0 Then
                                                    Ua5 = B5 / A5
                                                    Ub5 = C5 / A5

                                                    TOCHKA10(0) = TOCHKA8(0) + Ua5 * (TOCHKA9(0) - TOCHKA8(0))
                                                    TOCHKA10(1) = TOCHKA8(1) + Ua5 * (TOCHKA9(1) - TOCHKA8(1))

                                                    atributistam(36).value = Math.Sqrt((pt73(0) - (TOCHKA10(0) - T2(0))) * (pt73(0) - (TOCHKA10(0) - T2(0))) + (pt73(1) - (TOCHKA10(1) - T2(1))) * (pt73(1) - (TOCHKA10(1) - T2(1))))

                                                    MYsystemvariables(34).value = Math.Sqrt((pt31(0) - (TOCHKA10(0) - pt9(0))) * (pt31(0) - (TOCHKA10(0) - pt9(0))) + (pt31(1) - (TOCHKA10(1) - pt9(1))) * (pt31(1) - (TOCHKA10(1) - pt9(1))))

                                                End If
                                            End If
                                            dobav5 = 0
                                            pt31 = atributistam(35).value
                                            pt113 = atributistam(37).value
                                            pt23(0) = pt31(0) + T2(0)
                                            pt23(1) = pt31(1) + T2(1)
                                            pt23(2) = 0
                                            pt24(0) = pt113(0) + T2(0)
                                            pt24(1) = pt113(1) + T2(1)
                                            pt24(2) = 0

                                        End If
                                        pt9(0) = T2(0)
                                        pt9(1) = T2(1)
                                        pt9(2) = T2(2)
                                    End If
                                    ' Sets the three-line visibility label. Each of the eight
                                    ' combinations of CheckBox4, CheckBox5 and CheckBox6 maps to
                                    ' exactly one label.
                                    If RIS = 0 Then
                                        Try
                                            If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False Then


                                                atributistam(8).value = CStr("7) 3 Линии")
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True Then

                                                atributistam(8).value = CStr("8) 3 Линии с ВОЛС")
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False Then

                                                atributistam(8).value = CStr("9) 3 Линии с ВОЛС (1 шт. в)")
                                            End If

                                            If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False Then


                                                atributistam(8).value = CStr("10) 3 Линии с ВОЛС (1 шт. ср)")
                                            End If
                                            If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True Then

                                                atributistam(8).value = CStr("11) 3 Линии с ВОЛС (1 шт. н)")
                                            End If

                                            If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True Then

                                                atributistam(8).value = CStr("12) 3 Линии с ВОЛС (2 шт.нет в)")
                                            End If

                                            If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True Then


                                                atributistam(8).value = CStr("13) 3 Линии с ВОЛС (2 шт.нет ср)")
                                            End If

                                            If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False Then


                                                atributistam(8).value = CStr("14) 3 Линии с ВОЛС (2 шт.нет н)")
                                            End If

                                        Catch ex As Exception


                                        End Try
                                    End If
                                    ' SOPR path for three-line mode.
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And tj = 1 Then
                                        If dobav = 0 Then
                                            Dim rasst As Double = Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)

                                            Dim mico As String = TextBox1.Text
                                            SOPR(atributistam, MYsystemvariables, rasst, T2, pt6, mico)
                                        End If
                                        dobav = 0
                                    End If

                                End If

                            Catch ex As Exception

                            End Try
                        End If

                        ' From here on, later pieces and spans treat the block just drawn as the
                        ' earlier one. RIS = 1 makes the next piece a copy, unless it is the
                        ' second piece of a split span.
                        RIS = 1
                        ' The new block's properties become the earlier block's properties, so the
                        ' next trim writes into this block.
                        MYsystemvariables = atributistam
                        ' pt6 follows every block. The group bases pt8, pt9 and pt10 move only
                        ' when their group ran.
                        pt6(0) = T2(0)
                        pt6(1) = T2(1)
                        pt6(2) = T2(2)


                        ' The angle is handed back through Gold and also kept in the shared UGOL.
                        Gold = THP1
                        UGOL = Gold
                        ' PREDDL receives the length of the block drawn before this one, and dlina
                        ' keeps the current length for the next iteration.
                        PREDDL = dlina
                        dlina = TOCHKA
                        ЛТ.Update()
                        Try
                            ЛТ.Visible = True
                        Catch exx As Exception
                        End Try

                        ' The next piece starts at this piece's end. Because T2 is ByRef, the
                        ' caller sees the final point even after the loop ends by an exception.
                        T2(0) = ptn1(0)
                        T2(1) = ptn1(1)
                        T2(2) = ptn1(2)
                        ' TN mirrors T2 in a shared field.
                        TN(0) = T2(0)
                        TN(1) = T2(1)
                        TN(2) = T2(2)
                        ' Attribute 0 was built from TextBox3 before this increment, so each block
                        ' gets the next number. A non-numeric TextBox3 makes CInt throw, and the
                        ' iteration's Catch skips the remaining updates, including starBlock.
                        TextBox3.Text = CStr(CInt(TextBox3.Text) + 1)
                        TextBox3M.Text = TextBox3.Text
                        TextBox3G.Text = TextBox3.Text
                        ' The next copy is taken from this block, and the caller receives it as
                        ' starBlock.
                        starBlock = ЛТ
                    Catch ex As Exception
                    End Try
                Next
            Loop
        Catch ex As Exception
        End Try
        ' Makes sure the last block handled is shown, since an exception inside an iteration can
        ' skip the line that shows it.
        Try
            ЛТ.Visible = True
        Catch ex As Exception

        End Try
    End Sub
End Class
