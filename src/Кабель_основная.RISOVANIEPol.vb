' Draws a cable route in the active drawing as a chain of "Кабельная линия" dynamic block
' references, using late-bound COM calls and settings read from the form's controls. The span from
' T2 to T1 becomes one block, or several equal pieces when CheckBox7 and TextBox11 call for it.
' Each block gets its length, angle, layer, attributes and line-configuration properties set. When
' an earlier block is passed in, the first new block is joined to it. The join either intersects
' grip lines from both blocks and writes the resulting lengths into both, or hands both property
' sets to SOPR. Form fields RIS, PREDDL, TN and starOpora carry state between calls, and the ByRef
' arguments T2, T1 and starBlock are left holding the last end point and the last block drawn.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activdoc is a late-bound drawing document exposing ModelSpace, Layers and Utility. T2 is the
    ''' start point and T1 the end point, and both are overwritten as segments are laid. A non-empty
    ''' opora means starBlock is an existing block that the first new segment must join. The caller
    ''' controls through RIS whether the first segment is inserted fresh (RIS = 0) or copied from
    ''' starBlock.
    ''' </summary>
    Sub RISOVANIEPol(ByVal Activdoc As Object, ByRef T2() As Double, ByRef T1() As Double, ByRef opora As String, ByRef starBlock As Object)

        ' newBlockRef starts as Nothing, so if no segment is ever created, the final Visible call
        ' after the loop lands in its empty Catch instead of acting on a stale object.
        Dim newBlockRef As Object = Nothing, p As Object, atts As Object
        Dim dbprops As Object
        ' Holds the dynamic properties of the block that the next segment joins to. It is Nothing
        ' when there is no earlier block, and it is replaced by each new block's properties at the
        ' end of every iteration.
        Dim dbpropsPred As Object = Nothing
        Dim opora1(2) As Double
        Dim opora2(2) As Double
        ' Insertion point of the block being joined. Distances written back into dbpropsPred are
        ' measured relative to this point, so it is advanced to T2 after every segment.
        Dim oporaPred(2) As Double
        ' pip2, pip3 and pip are separate copies of the previous insertion point, one per sub-line
        ' (the p1v/p2v pair, the vtor pair and the doppar2 pair). Each moves to T2 only when its
        ' own sub-line is configured, so a sub-line that is switched off keeps the older reference
        ' point.
        Dim pip2(2) As Double
        Dim pip3(2) As Double
        Dim pip(2) As Double

        ' Records the opora value in a form field before any drawing starts, so it is stored even
        ' if every segment later fails.
        starOpora = opora
        ' Length of the most recent segment laid in this call. Because it starts at 0, the first
        ' segment of every call writes 0 into PREDDL.
        Dim rastopr As Double = 0

        Dim doppar1gor1(2) As Double
        Dim doppar1gor11(2) As Double
        Dim pervgor1(2) As Double
        Dim pervgor2(2) As Double
        Dim pervvert1(2) As Double
        Dim pervvert2(2) As Double
        Dim doppar1gor2(2) As Double
        Dim doppar1gor12(2) As Double
        Dim po(2) As Double
        Dim doppar2gor1(2) As Double
        Dim doppar2gor11(2) As Double
        Dim doppar2vert1(2) As Double
        Dim doppar2vert11(2) As Double
        Dim doppar2vert2(2) As Double
        Dim doppar2vert12(2) As Double
        Dim doppar2gor2(2) As Double
        Dim doppar2gor12(2) As Double
        Dim po5(2) As Double
        Dim vtorgor1(2) As Double
        Dim vtorgor2(2) As Double
        Dim vtorgor11(2) As Double
        Dim vtorgor12(2) As Double
        Dim vtorvert11(2) As Double
        Dim vtorvert12(2) As Double
        Dim vtorvert1(2) As Double
        Dim vtorvert2(2) As Double
        Dim po4(2) As Double
        Dim p1g1(2) As Double
        Dim p1g2(2) As Double
        Dim p2g1(2) As Double
        Dim p2g2(2) As Double
        Dim p2gg1(2) As Double
        Dim p2gg2(2) As Double
        Dim p1gg1(2) As Double
        Dim p1gg2(2) As Double
        Dim po2(2) As Double
        Dim p1v1(2) As Double
        Dim p1v2(2) As Double
        Dim p2v1(2) As Double
        Dim p2v2(2) As Double
        Dim p2vv1(2) As Double
        Dim p2vv2(2) As Double
        Dim p1vv1(2) As Double
        Dim p1vv2(2) As Double
        Dim po3(2) As Double
        ' Join flags: 1 means there is no earlier block to join, and 0 means there is. Only k2, k3
        ' and k4 are tested later; k2 guards the main pair and SOPR, k4 the p1v/p2v pair, and k3
        ' the vtor pair.
        Dim k1 = 1
        Dim k2 = 1
        Dim k3 = 1
        Dim k6 = 1
        Dim k4 = 1

        ' Untyped, late-bound temporaries. A, B and C hold the determinant terms of a line-line
        ' intersection, and X holds the parameter along the first line.
        Dim A, B, C, X, Y, rrr

        ' An earlier block exists. Its grip offsets are read here before the loop, so the first
        ' new segment has lines to intersect against.
        If opora <> "" Then
            k1 = 0
            k2 = 0
            k3 = 0
            k4 = 0
            k6 = 0

            ' The dynamic property collection is indexed by position (DISTANCE, 9, 12, 17, 19, 21
            ' and so on). Every index here and below depends on the property order in the block
            ' definition, so changing that order breaks every read and write in this method.
            dbpropsPred = starBlock.GetDynamicBlockProperties

            ' The previous block's insertion point is copied into all three per-sub-line reference
            ' points, so each join starts from the same origin.
            oporaPred = starBlock.Insertionpoint
            pip2(0) = oporaPred(0)
            pip2(1) = oporaPred(1)
            pip2(2) = oporaPred(2)
            pip3(0) = oporaPred(0)
            pip3(1) = oporaPred(1)
            pip3(2) = oporaPred(2)
            pip(0) = oporaPred(0)
            pip(1) = oporaPred(1)
            pip(2) = oporaPred(2)
            ' Single-line mode (neither CheckBox1 nor CheckBox3 is set): only the main pair at
            ' DISTANCE and 12 is read from the earlier block.
            If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                rrr = dbpropsPred(9).value
                doppar1gor1 = dbpropsPred(DISTANCE).value
                doppar1gor11 = dbpropsPred(12).value
                ' Offsets are shifted by T2 and Z is forced to 0, because every intersection below
                ' works in the XY plane only.
                doppar1gor2(0) = doppar1gor1(0) + T2(0)
                doppar1gor2(1) = doppar1gor1(1) + T2(1)
                doppar1gor2(2) = 0
                doppar1gor12(0) = doppar1gor11(0) + T2(0)
                doppar1gor12(1) = doppar1gor11(1) + T2(1)
                doppar1gor12(2) = 0
            End If

            ' Two-line mode, where exactly one of CheckBox1 and CheckBox3 is set. The main pair
            ' comes from 17/19, the second from 21/23, the p1v pair from 29/31 and the vtor pair
            ' from 35/37.
            If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                doppar1gor1 = dbpropsPred(17).value
                doppar1gor11 = dbpropsPred(19).value

                doppar1gor2(0) = doppar1gor1(0) + T2(0)
                doppar1gor2(1) = doppar1gor1(1) + T2(1)
                doppar1gor2(2) = 0
                doppar1gor12(0) = doppar1gor11(0) + T2(0)
                doppar1gor12(1) = doppar1gor11(1) + T2(1)
                doppar1gor12(2) = 0

                p1g1 = dbpropsPred(21).value
                p1g2 = dbpropsPred(23).value

                p1gg1(0) = p1g1(0) + T2(0)
                p1gg1(1) = p1g1(1) + T2(1)
                p1gg1(2) = 0
                p1gg2(0) = p1g2(0) + T2(0)
                p1gg2(1) = p1g2(1) + T2(1)
                p1gg2(2) = 0

                p1v1 = dbpropsPred(29).value
                p1v2 = dbpropsPred(31).value

                p1vv1(0) = p1v1(0) + T2(0)
                p1vv1(1) = p1v1(1) + T2(1)
                p1vv1(2) = 0
                p1vv2(0) = p1v2(0) + T2(0)
                p1vv2(1) = p1v2(1) + T2(1)
                p1vv2(2) = 0

                vtorgor1 = dbpropsPred(35).value
                vtorgor2 = dbpropsPred(37).value

                vtorvert1(0) = vtorgor1(0) + T2(0)
                vtorvert1(1) = vtorgor1(1) + T2(1)
                vtorvert1(2) = 0
                vtorvert2(0) = vtorgor2(0) + T2(0)
                vtorvert2(1) = vtorgor2(1) + T2(1)
                vtorvert2(2) = 0
            End If

            ' Three-line mode, where both boxes are set. This reads the same pairs as two-line
            ' mode plus the DISTANCE/12 pair, which is kept as doppar2 for the middle line.
            If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                doppar1gor1 = dbpropsPred(17).value
                doppar1gor11 = dbpropsPred(19).value

                doppar1gor2(0) = doppar1gor1(0) + T2(0)
                doppar1gor2(1) = doppar1gor1(1) + T2(1)
                doppar1gor2(2) = 0
                doppar1gor12(0) = doppar1gor11(0) + T2(0)
                doppar1gor12(1) = doppar1gor11(1) + T2(1)
                doppar1gor12(2) = 0

                p1g1 = dbpropsPred(21).value
                p1g2 = dbpropsPred(23).value

                p1gg1(0) = p1g1(0) + T2(0)
                p1gg1(1) = p1g1(1) + T2(1)
                p1gg1(2) = 0
                p1gg2(0) = p1g2(0) + T2(0)
                p1gg2(1) = p1g2(1) + T2(1)
                p1gg2(2) = 0

                doppar2gor1 = dbpropsPred(DISTANCE).value
                doppar2gor11 = dbpropsPred(12).value

                doppar2gor2(0) = doppar2gor1(0) + T2(0)
                doppar2gor2(1) = doppar2gor1(1) + T2(1)
                doppar2gor2(2) = 0
                doppar2gor12(0) = doppar2gor11(0) + T2(0)
                doppar2gor12(1) = doppar2gor11(1) + T2(1)
                doppar2gor12(2) = 0

                p1v1 = dbpropsPred(29).value
                p1v2 = dbpropsPred(31).value

                p1vv1(0) = p1v1(0) + T2(0)
                p1vv1(1) = p1v1(1) + T2(1)
                p1vv1(2) = 0
                p1vv2(0) = p1v2(0) + T2(0)
                p1vv2(1) = p1v2(1) + T2(1)
                p1vv2(2) = 0

                vtorgor1 = dbpropsPred(35).value
                vtorgor2 = dbpropsPred(37).value

                vtorvert1(0) = vtorgor1(0) + T2(0)
                vtorvert1(1) = vtorgor1(1) + T2(1)
                vtorvert1(2) = 0
                vtorvert2(0) = vtorgor2(0) + T2(0)
                vtorvert2(1) = vtorgor2(1) + T2(1)
                vtorvert2(2) = 0
            End If

        End If

        ' More untyped temporaries for the second, third and fourth intersections, following the
        ' same A/B/C/X pattern as above.
        Dim prop11, A1, B1, C1, X1, Y1, A2, B2, C2, X2, Y2, A3, B3, C3, X3, Y3

        Try
            ' The original end point is saved because T1 is overwritten with each intermediate
            ' end. opora1(2) is never assigned, so it stays 0.
            opora1(0) = T1(0)
            opora1(1) = T1(1)

            ' Planar distance from start to end, reduced by 0.0001. Without the reduction, an
            ' exact multiple would gain an extra piece: a 200-unit span with a 100-unit limit
            ' gives rast = 199.9999, so Truncate(1.999999) + 1 = 2 pieces, not 3.
            Dim n0 As Integer = 1, rast As Double = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001
            ' TextBox11.Text is compared to a Double through implicit conversion. An empty or
            ' non-numeric entry throws here, and n0 then stays 1, so the whole span becomes a
            ' single segment.
            Try
                If CheckBox7.Checked = True Then
                    rast = Math.Sqrt(Math.Abs(T1(0) - T2(0)) * Math.Abs(T1(0) - T2(0)) + Math.Abs(T1(1) - T2(1)) * Math.Abs(T1(1) - T2(1))) - 0.0001
                    ' Number of pieces when the limit is shorter than the span. For example, with
                    ' rast = 250 and a limit of 100, Truncate(2.5) + 1 gives n0 = 3 pieces of
                    ' about 83.33 each. A limit equal to or longer than rast leaves n0 = 1.
                    If TextBox11.Text < rast Then n0 = Math.Truncate(rast / TextBox11.Text) + 1
                End If
            Catch ex As Exception

            End Try

            ' pogr is the equal piece length. rast then counts down the distance still to be
            ' covered, and each segment end is placed proportionally along what remains.
            Dim rast1 As Double = rast / n0
            Dim pogr As Double
            pogr = rast1
            For i As Integer = 1 To n0
                ' opora2 is the start of the current piece, which is T2 as advanced by the
                ' previous iteration.
                opora2(0) = T2(0)
                opora2(1) = T2(1)
                opora2(2) = T2(2)
                ' Moves pogr along the line from the current start toward the saved end point.
                ' With rast = 250 and n0 = 3, the ratios are 83.33/250, then 83.33/166.67, then
                ' 83.33/83.33 = 1. The last piece therefore ends exactly on opora1, despite the
                ' 0.0001 reduction.
                T1(0) = opora2(0) + (opora1(0) - opora2(0)) * pogr / rast
                T1(1) = opora2(1) + (opora1(1) - opora2(1)) * pogr / rast
                T1(2) = 0
                rast = rast - pogr
                ' Per-segment guard. An exception skips the rest of this iteration, including
                ' advancing T2, updating starBlock and incrementing the counter, but the loop
                ' still moves on to the next piece.
                Try

                    ' A fresh block is inserted when RIS is 0, and always for the second piece.
                    ' From the third piece on, the block is a copy of starBlock, which by then is
                    ' the previous piece. Those copies inherit its configured properties, which is
                    ' why only pieces 1 and 2 are configured below.
                    If RIS = 0 Or i = 2 Then
                        newBlockRef = Nothing
                        Try
                            ' Inserted at unit scale with rotation 0. The direction comes from the
                            ' dynamic angle property set later, not from block rotation.
                            newBlockRef = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                        Catch ex As Exception

                            Try
                                ' On a first failure, InsertBlock1 runs and the insertion is
                                ' retried, then tried once more. If all attempts fail, a message
                                ' is shown and newBlockRef stays Nothing, so the next line throws
                                ' and the per-segment Catch skips this piece.
                                InsertBlock1()
                                newBlockRef = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch

                                Try

                                    newBlockRef = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)

                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                End Try

                            End Try

                        End Try

                        ' The block stays hidden while its layer, attributes and dynamic
                        ' properties are changed, and is shown again after Update.
                        newBlockRef.Visible = False
                        ' Attributes are addressed by position: index 0 carries the numbering
                        ' label and index 5 the description string.
                        atts = newBlockRef.GetAttributes
                        dbprops = newBlockRef.GetDynamicBlockProperties

                        Try
                            ' Assigning a layer name that does not exist in the drawing throws,
                            ' which leads into the layer-creation path below.
                            newBlockRef.Layer = TextBox1.Text
                        Catch ex As Exception
                            Try
                                ' The missing layer is created by copying TrueColor and Lineweight
                                ' from the "Кабель_КЛ" layer, with a Continuous linetype, and the
                                ' assignment is then retried. If "Кабель_КЛ" is absent, no layer
                                ' is added, the retry throws into the empty Catch, and the block
                                ' keeps its default layer.
                                Dim va = Activdoc.Layers
                                For k As Object = 0 To va.count - 1
                                    If va(k).Name = "Кабель_КЛ" Then
                                        p = Activdoc.Layers.Add(TextBox1.Text)
                                        p.TrueColor = va(k).truecolor
                                        p.Linetype = "Continuous"
                                        p.Lineweight = va(k).Lineweight
                                        Exit For
                                    End If

                                Next
                                newBlockRef.Layer = TextBox1.Text

                            Catch
                            End Try
                        End Try

                        Try
                            ' Builds atts(5) as ComboBox4 text, then "#", then each grid row's
                            ' column-1 value followed by "*", with rows separated by "^". For
                            ' example, rows "A" and "B" with combo text "X" give "X#A*^B*".
                            If DataGridView1.RowCount > 0 Then
                                Dim str As String = ""
                                For i6 As Integer = 0 To DataGridView1.RowCount - 1
                                    If i6 = 0 Then
                                        str = CStr(DataGridView1.Item(1, i6).Value) & "*"
                                    Else
                                        str = str & "^" & CStr(DataGridView1.Item(1, i6).Value) & "*"
                                    End If
                                Next
                                atts(5).TextString = ComboBox4.Text & "#" & str
                            Else
                                ' An empty grid still writes the combo text followed by the "#"
                                ' separator.
                                atts(5).TextString = ComboBox4.Text & "#" & ""

                            End If
                        Catch ex As Exception

                        End Try

                        ' RIS is set back to 1 at the end of the iteration. If an exception
                        ' interrupts before that point, RIS stays 0 and the next piece is inserted
                        ' fresh instead of copied.
                        RIS = 0
                    Else
                        ' Copying starBlock brings along its layer, attributes and dynamic
                        ' properties. Only the insertion point is moved to the new start.
                        newBlockRef = starBlock.Copy
                        newBlockRef.Insertionpoint = T2
                        newBlockRef.Visible = False

                        atts = newBlockRef.GetAttributes
                        dbprops = newBlockRef.GetDynamicBlockProperties

                    End If

                    ' Angle from start to end and planar length of this piece. These go into
                    ' dynamic properties 4 and 3, which orient and stretch the block.
                    Dim rassvet As Double = Activdoc.Utility.AngleFromXAxis(T2, T1)
                    Dim rast2 As Double = Math.Sqrt((T2(0) - T1(0)) * (T2(0) - T1(0)) + (T2(1) - T1(1)) * (T2(1) - T1(1)))
                    ' Label built from the prefix in TextBox2 and the running number in TextBox3,
                    ' which grows by 1 after each successful piece.
                    atts(0).TextString = TextBox2.Text & TextBox3.Text
                    dbprops(3).value = rast2
                    dbprops(4).value = rassvet

                    ' The progress bar advances once per piece that reaches this point, whether
                    ' the piece was inserted or copied.
                    Form4.ProgressBar1.PerformStep()

                    ' Only pieces 1 and 2 are configured, because piece 2 is a fresh insertion.
                    ' Later pieces are copies that already carry these settings.
                    If i <= 2 Then

                        ' Any conversion error from a text box aborts the rest of the
                        ' configuration for this block without notice. Length, angle and label are
                        ' already set by then, and the block is still shown.
                        Try
                            ' Single-line mode: CheckBox4 chooses between a plain line and a line
                            ' with fibre, recorded as the text in property 8.
                            If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                                If CheckBox4.Checked = False Then
                                    dbprops(8).value = "1) 1 Линия"
                                    ' When ComboBox1 index is 1 or 2, the join to the earlier
                                    ' block is delegated to SOPR. This happens only for the first
                                    ' piece and only when k2 shows an earlier block exists.
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And i = 1 Then
                                        If k2 = 0 Then
                                            ' SOPR receives both property sets, the TextBox9
                                            ' value, both insertion points and the layer name.
                                            ' TextBox9 has commas turned into dots and is parsed
                                            ' with the invariant culture, so "0,5" and "0.5" both
                                            ' give 0.5 in any locale.
                                            SOPR(dbprops, dbpropsPred, Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture), T2, oporaPred, TextBox1.Text)
                                        End If
                                        k2 = 0
                                    End If
                                Else
                                    dbprops(8).value = "2) 1 Линия с ВОЛС"
                                    ' Button2.Tag "1" maps to 0 and anything else to 1. CShort
                                    ' gives the property a 16-bit integer value rather than a
                                    ' default Integer.
                                    If Button2.Tag = "1" Then
                                        dbprops(15).value = CShort(0)
                                    Else
                                        dbprops(15).value = CShort(1)
                                    End If

                                    ' CDbl follows the current culture. Dots are turned into
                                    ' commas to match a culture whose decimal separator is a
                                    ' comma, and a non-numeric entry throws into the configuration
                                    ' Catch.
                                    dbprops(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                    If ComboBox1.SelectedIndex = 0 Then
                                        If k2 = 0 And i = 1 Then
                                            prop11 = dbprops(11).value
                                            ' The current block's main pair is read and shifted by
                                            ' T2, which gives the second line to intersect with
                                            ' the earlier block's shifted pair.
                                            pervgor1 = dbprops(DISTANCE).value
                                            pervgor2 = dbprops(12).value
                                            pervvert1(0) = pervgor1(0) + T2(0)
                                            pervvert1(1) = pervgor1(1) + T2(1)
                                            pervvert1(2) = 0
                                            pervvert2(0) = pervgor2(0) + T2(0)
                                            pervvert2(1) = pervgor2(1) + T2(1)
                                            pervvert2(2) = 0

                                            ' Line-line intersection by determinants. A is the
                                            ' cross product of both directions, and X = B / A is
                                            ' the parameter along pervvert1→pervvert2. Example:
                                            ' with pervvert1 = (0,0), pervvert2 = (10,0),
                                            ' doppar1gor2 = (5,-5) and doppar1gor12 = (5,5), A =
                                            ' -100, B = -50 and X = 0.5, which gives po = (5,0).
                                            A = (pervvert1(0) - pervvert2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                            B = (pervvert1(0) - doppar1gor2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - doppar1gor2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                            C = (pervvert1(0) - pervvert2(0)) * (pervvert1(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (pervvert1(0) - doppar1gor2(0))
                                            ' When A is 0 the lines are parallel. No intersection
                                            ' exists, and both blocks keep their current lengths.
                                            If A <> 0 Then
                                                X = B / A
                                                Y = C / A
                                                po(0) = pervvert1(0) + X * (pervvert2(0) - pervvert1(0))
                                                po(1) = pervvert1(1) + X * (pervvert2(1) - pervvert1(1))
                                                ' Writes the distance from the current block's grip
                                                ' offset to the intersection, measured relative to
                                                ' T2, into property 11. The earlier block's property
                                                ' 9 gets the matching distance relative to
                                                ' oporaPred, so both blocks' lines end at po.
                                                dbprops(11).value = Math.Sqrt((pervgor2(0) - (po(0) - T2(0))) * (pervgor2(0) - (po(0) - T2(0))) + (pervgor2(1) - (po(1) - T2(1))) * (pervgor2(1) - (po(1) - T2(1))))
                                                dbpropsPred(9).value = Math.Sqrt((doppar1gor1(0) - (po(0) - oporaPred(0))) * (doppar1gor1(0) - (po(0) - oporaPred(0))) + (doppar1gor1(1) - (po(1) - oporaPred(1))) * (doppar1gor1(1) - (po(1) - oporaPred(1))))

                                            End If
                                        End If
                                        ' After the join, the main pair is reloaded from the block
                                        ' just configured, replacing the values read from the
                                        ' earlier block.
                                        k2 = 0
                                        rrr = dbprops(9).value
                                        doppar1gor1 = dbprops(DISTANCE).value
                                        doppar1gor11 = dbprops(12).value

                                        doppar1gor2(0) = doppar1gor1(0) + T2(0)
                                        doppar1gor2(1) = doppar1gor1(1) + T2(1)
                                        doppar1gor2(2) = 0

                                        doppar1gor12(0) = doppar1gor11(0) + T2(0)
                                        doppar1gor12(1) = doppar1gor11(1) + T2(1)
                                        doppar1gor12(2) = 0

                                    End If

                                    ' The fibre variant also delegates to SOPR when ComboBox1
                                    ' index is 1 or 2, under the same first-piece condition.
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And i = 1 Then
                                        If k2 = 0 Then
                                            SOPR(dbprops, dbpropsPred, Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture), T2, oporaPred, TextBox1.Text)
                                        End If
                                        k2 = 0
                                    End If

                                End If

                            End If

                            ' Two-line mode. Half of the spacing from TextBox4 (CheckBox1) or
                            ' TextBox5 (CheckBox3) goes into both offset properties 24 and 26. The
                            ' string divided by 2 converts implicitly, so a non-numeric entry
                            ' throws into the configuration Catch.
                            If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                                If CheckBox1.Checked = True Then
                                    dbprops(24).value = TextBox4.Text / 2
                                    dbprops(26).value = TextBox4.Text / 2
                                Else
                                    dbprops(24).value = TextBox5.Text / 2
                                    dbprops(26).value = TextBox5.Text / 2
                                End If

                                ' Plain two-line label. A later fibre label overwrites it when
                                ' fibre boxes are set.
                                If (CheckBox1.Checked = True And CheckBox5.Checked = False) Or (CheckBox6.Checked = False And CheckBox3.Checked = True) Then
                                    dbprops(8).value = "3) 2 Линии"
                                End If

                                ' Two joins happen here: the main pair (17/19) against the earlier
                                ' main pair, and the second pair (21/23) against the earlier p1gg
                                ' pair.
                                If ComboBox1.SelectedIndex = 0 Then
                                    If k2 = 0 And i = 1 Then
                                        pervgor1 = dbprops(17).value
                                        pervgor2 = dbprops(19).value
                                        p2g1 = dbprops(21).value
                                        p2g2 = dbprops(23).value
                                        pervvert1(0) = pervgor1(0) + T2(0)
                                        pervvert1(1) = pervgor1(1) + T2(1)
                                        pervvert1(2) = 0
                                        pervvert2(0) = pervgor2(0) + T2(0)
                                        pervvert2(1) = pervgor2(1) + T2(1)
                                        pervvert2(2) = 0
                                        p2gg1(0) = p2g1(0) + T2(0)
                                        p2gg1(1) = p2g1(1) + T2(1)
                                        pervvert1(2) = 0
                                        p2gg2(0) = p2g2(0) + T2(0)
                                        p2gg2(1) = p2g2(1) + T2(1)
                                        pervvert2(2) = 0
                                        A = (pervvert1(0) - pervvert2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                        B = (pervvert1(0) - doppar1gor2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - doppar1gor2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                        C = (pervvert1(0) - pervvert2(0)) * (pervvert1(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (pervvert1(0) - doppar1gor2(0))
                                        ' PX, PY and PC follow the same determinant pattern as A,
                                        ' B and C, applied to the second pair. PY / PX is the
                                        ' parameter along p2gg1→p2gg2.
                                        Dim PX = (p2gg1(0) - p2gg2(0)) * (p1gg2(1) - p1gg1(1)) - (p2gg1(1) - p2gg2(1)) * (p1gg2(0) - p1gg1(0))
                                        Dim PY = (p2gg1(0) - p1gg1(0)) * (p1gg2(1) - p1gg1(1)) - (p2gg1(1) - p1gg1(1)) * (p1gg2(0) - p1gg1(0))
                                        Dim PC = (p2gg1(0) - p2gg2(0)) * (p2gg1(1) - p1gg1(1)) - (p2gg1(1) - p2gg2(1)) * (p2gg1(0) - p1gg1(0))
                                        If A <> 0 Then
                                            X = B / A
                                            Y = C / A
                                            po(0) = pervvert1(0) + X * (pervvert2(0) - pervvert1(0))
                                            po(1) = pervvert1(1) + X * (pervvert2(1) - pervvert1(1))
                                            ' The main-pair result goes into properties 18
                                            ' (current block) and 16 (earlier block). The
                                            ' second-pair result goes into 22 and 20, measured
                                            ' from T2 and oporaPred respectively.
                                            dbprops(18).value = Math.Sqrt((pervgor2(0) - (po(0) - T2(0))) * (pervgor2(0) - (po(0) - T2(0))) + (pervgor2(1) - (po(1) - T2(1))) * (pervgor2(1) - (po(1) - T2(1))))
                                            dbpropsPred(16).value = Math.Sqrt((doppar1gor1(0) - (po(0) - oporaPred(0))) * (doppar1gor1(0) - (po(0) - oporaPred(0))) + (doppar1gor1(1) - (po(1) - oporaPred(1))) * (doppar1gor1(1) - (po(1) - oporaPred(1))))

                                            Dim PX1 = PY / PX
                                            Dim PY1 = PC / PX
                                            po2(0) = p2gg1(0) + PX1 * (p2gg2(0) - p2gg1(0))
                                            po2(1) = p2gg1(1) + PX1 * (p2gg2(1) - p2gg1(1))
                                            dbprops(22).value = Math.Sqrt((p2g2(0) - (po2(0) - T2(0))) * (p2g2(0) - (po2(0) - T2(0))) + (p2g2(1) - (po2(1) - T2(1))) * (p2g2(1) - (po2(1) - T2(1))))
                                            dbpropsPred(20).value = Math.Sqrt((p1g1(0) - (po2(0) - oporaPred(0))) * (p1g1(0) - (po2(0) - oporaPred(0))) + (p1g1(1) - (po2(1) - oporaPred(1))) * (p1g1(1) - (po2(1) - oporaPred(1))))
                                        End If
                                    End If
                                    k2 = 0
                                    ' Both pairs are reloaded from the block just configured,
                                    ' replacing the values taken from the earlier block.
                                    doppar1gor1 = dbprops(17).value
                                    doppar1gor11 = dbprops(19).value

                                    doppar1gor2(0) = doppar1gor1(0) + T2(0)
                                    doppar1gor2(1) = doppar1gor1(1) + T2(1)
                                    doppar1gor2(2) = 0

                                    doppar1gor12(0) = doppar1gor11(0) + T2(0)
                                    doppar1gor12(1) = doppar1gor11(1) + T2(1)
                                    doppar1gor12(2) = 0

                                    p1g1 = dbprops(21).value
                                    p1g2 = dbprops(23).value

                                    p1gg1(0) = p1g1(0) + T2(0)
                                    p1gg1(1) = p1g1(1) + T2(1)
                                    p1gg1(2) = 0

                                    p1gg2(0) = p1g2(0) + T2(0)
                                    p1gg2(1) = p1g2(1) + T2(1)
                                    p1gg2(2) = 0
                                End If

                                ' Upper fibre line: it is present with CheckBox5 in CheckBox1
                                ' mode, or with CheckBox4 in CheckBox3 mode. Its value and flag
                                ' come from TextBox6/Button1 or TextBox7/Button2 accordingly.
                                If CheckBox5.Checked = True Or (CheckBox3.Checked = True And CheckBox4.Checked = True) Then
                                    If CheckBox3.Checked = False Then
                                        dbprops(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                        If Button1.Tag = "1" Then
                                            dbprops(40).value = CShort(0)
                                        Else
                                            dbprops(40).value = CShort(1)
                                        End If
                                    Else
                                        dbprops(32).value = CDbl(TextBox7.Text.Replace(".", ","))
                                        If Button2.Tag = "1" Then
                                            dbprops(40).value = CShort(0)
                                        Else
                                            dbprops(40).value = CShort(1)
                                        End If

                                    End If

                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Joins the p2v pair (29/31) of this block to the p1v pair
                                        ' of the earlier block. The earlier block's property 28 is
                                        ' measured from pip2, not from oporaPred.
                                        If k4 = 0 And i = 1 Then
                                            p2v1 = dbprops(29).value
                                            p2v2 = dbprops(31).value

                                            p2vv1(0) = p2v1(0) + T2(0)
                                            p2vv1(1) = p2v1(1) + T2(1)
                                            p2vv1(2) = 0
                                            p2vv2(0) = p2v2(0) + T2(0)
                                            p2vv2(1) = p2v2(1) + T2(1)
                                            p2vv2(2) = 0

                                            A2 = (p2vv1(0) - p2vv2(0)) * (p1vv2(1) - p1vv1(1)) - (p2vv1(1) - p2vv2(1)) * (p1vv2(0) - p1vv1(0))
                                            B2 = (p2vv1(0) - p1vv1(0)) * (p1vv2(1) - p1vv1(1)) - (p2vv1(1) - p1vv1(1)) * (p1vv2(0) - p1vv1(0))
                                            C2 = (p2vv1(0) - p2vv2(0)) * (p2vv1(1) - p1vv1(1)) - (p2vv1(1) - p2vv2(1)) * (p2vv1(0) - p1vv1(0))
                                            ' A2 = 0 means the two lines are parallel, and both
                                            ' properties are left unchanged.
                                            If A2 <> 0 Then
                                                X2 = B2 / A2
                                                Y2 = C2 / A2
                                                po3(0) = p2vv1(0) + X2 * (p2vv2(0) - p2vv1(0))
                                                po3(1) = p2vv1(1) + X2 * (p2vv2(1) - p2vv1(1))
                                                dbprops(30).value = Math.Sqrt((p2v2(0) - (po3(0) - T2(0))) * (p2v2(0) - (po3(0) - T2(0))) + (p2v2(1) - (po3(1) - T2(1))) * (p2v2(1) - (po3(1) - T2(1))))
                                                dbpropsPred(28).value = Math.Sqrt((p1v1(0) - (po3(0) - pip2(0))) * (p1v1(0) - (po3(0) - pip2(0))) + (p1v1(1) - (po3(1) - pip2(1))) * (p1v1(1) - (po3(1) - pip2(1))))
                                            End If
                                        End If

                                        k4 = 0
                                        p1v1 = dbprops(29).value
                                        p1v2 = dbprops(31).value
                                        p1vv1(0) = p1v1(0) + T2(0)
                                        p1vv1(1) = p1v1(1) + T2(1)
                                        p1vv1(2) = 0
                                        p1vv2(0) = p1v2(0) + T2(0)
                                        p1vv2(1) = p1v2(1) + T2(1)
                                        p1vv2(2) = 0

                                    End If

                                    ' pip2 moves to this block's start, so a later join on this
                                    ' sub-line measures from this block.
                                    pip2(0) = T2(0)
                                    pip2(1) = T2(1)
                                    pip2(2) = T2(2)
                                End If

                                ' Lower fibre line: it is present with CheckBox4 in CheckBox1
                                ' mode, or with CheckBox6. Its value and flag come from
                                ' TextBox7/Button2 or TextBox8/Button3.
                                If (CheckBox4.Checked = True And CheckBox1.Checked = True) Or CheckBox6.Checked = True Then

                                    If CheckBox1.Checked = True Then
                                        dbprops(38).value = CDbl(TextBox7.Text.Replace(".", ","))
                                        If Button2.Tag = "1" Then
                                            dbprops(41).value = CShort(0)
                                        Else
                                            dbprops(41).value = CShort(1)
                                        End If
                                    Else
                                        dbprops(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                        If Button3.Tag = "1" Then
                                            dbprops(41).value = CShort(0)
                                        Else
                                            dbprops(41).value = CShort(1)
                                        End If

                                    End If

                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Joins the vtor pair (35/37) with k3 as the guard.
                                        ' Properties 36 and 34 are written, and the earlier
                                        ' block's distance is measured from pip3.
                                        If k3 = 0 And i = 1 Then
                                            vtorgor11 = dbprops(35).value
                                            vtorgor12 = dbprops(37).value
                                            vtorvert11(0) = vtorgor11(0) + T2(0)
                                            vtorvert11(1) = vtorgor11(1) + T2(1)
                                            vtorvert11(2) = 0
                                            vtorvert12(0) = vtorgor12(0) + T2(0)
                                            vtorvert12(1) = vtorgor12(1) + T2(1)
                                            vtorvert12(2) = 0

                                            A1 = (vtorvert11(0) - vtorvert12(0)) * (vtorvert2(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert12(1)) * (vtorvert2(0) - vtorvert1(0))
                                            B1 = (vtorvert11(0) - vtorvert1(0)) * (vtorvert2(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert1(1)) * (vtorvert2(0) - vtorvert1(0))
                                            C1 = (vtorvert11(0) - vtorvert12(0)) * (vtorvert11(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert12(1)) * (vtorvert11(0) - vtorvert1(0))
                                            If A1 <> 0 Then
                                                X1 = B1 / A1
                                                Y1 = C1 / A1

                                                po4(0) = vtorvert11(0) + X1 * (vtorvert12(0) - vtorvert11(0))
                                                po4(1) = vtorvert11(1) + X1 * (vtorvert12(1) - vtorvert11(1))
                                                dbprops(36).value = Math.Sqrt((vtorgor12(0) - (po4(0) - T2(0))) * (vtorgor12(0) - (po4(0) - T2(0))) + (vtorgor12(1) - (po4(1) - T2(1))) * (vtorgor12(1) - (po4(1) - T2(1))))
                                                dbpropsPred(34).value = Math.Sqrt((vtorgor1(0) - (po4(0) - pip3(0))) * (vtorgor1(0) - (po4(0) - pip3(0))) + (vtorgor1(1) - (po4(1) - pip3(1))) * (vtorgor1(1) - (po4(1) - pip3(1))))
                                            End If
                                        End If
                                        k3 = 0
                                        vtorgor1 = dbprops(35).value
                                        vtorgor2 = dbprops(37).value
                                        vtorvert1(0) = vtorgor1(0) + T2(0)
                                        vtorvert1(1) = vtorgor1(1) + T2(1)
                                        vtorvert1(2) = 0
                                        vtorvert2(0) = vtorgor2(0) + T2(0)
                                        vtorvert2(1) = vtorgor2(1) + T2(1)
                                        vtorvert2(2) = 0

                                    End If

                                    ' pip3 advances to this block's start only when the vtor
                                    ' sub-line is present.
                                    pip3(0) = T2(0)
                                    pip3(1) = T2(1)
                                    pip3(2) = T2(2)

                                End If

                                ' These tests run in order, so a later match overwrites the label.
                                ' For example, CheckBox1 and CheckBox4 set with CheckBox5 clear
                                ' first gets "3) 2 Линии" and then "6) 2 Линии с ВОЛС (1 шт.н)";
                                ' with both CheckBox4 and CheckBox5 set, only label 4 is written.
                                Try
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True) Or (CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True) Then
                                        dbprops(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                                    End If
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True) Or (CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True) Then
                                        dbprops(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                                    End If
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox1.Checked = True) Or (CheckBox6.Checked = True And CheckBox4.Checked = True And CheckBox3.Checked = True) Then
                                        dbprops(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Two-line mode also delegates to SOPR when ComboBox1 index is 1
                                ' or 2, for the first piece only.
                                If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And i = 1 Then
                                    If k2 = 0 Then
                                        SOPR(dbprops, dbpropsPred, Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture), T2, oporaPred, TextBox1.Text)
                                    End If
                                    k2 = 0
                                End If

                            End If

                            ' Three-line mode. The full TextBox4 and TextBox5 values, not halves,
                            ' go into offsets 24 and 26.
                            If CheckBox1.Checked = True And CheckBox3.Checked = True Then

                                dbprops(24).value = CDbl(TextBox4.Text)

                                dbprops(26).value = CDbl(TextBox5.Text)

                                ' The main and second pairs are joined exactly as in two-line
                                ' mode, writing properties 18, 16, 22 and 20.
                                If ComboBox1.SelectedIndex = 0 Then
                                    If k2 = 0 And i = 1 Then
                                        pervgor1 = dbprops(17).value
                                        pervgor2 = dbprops(19).value
                                        p2g1 = dbprops(21).value
                                        p2g2 = dbprops(23).value
                                        pervvert1(0) = pervgor1(0) + T2(0)
                                        pervvert1(1) = pervgor1(1) + T2(1)
                                        pervvert1(2) = 0
                                        pervvert2(0) = pervgor2(0) + T2(0)
                                        pervvert2(1) = pervgor2(1) + T2(1)
                                        pervvert2(2) = 0
                                        p2gg1(0) = p2g1(0) + T2(0)
                                        p2gg1(1) = p2g1(1) + T2(1)
                                        pervvert1(2) = 0
                                        p2gg2(0) = p2g2(0) + T2(0)
                                        p2gg2(1) = p2g2(1) + T2(1)
                                        pervvert2(2) = 0
                                        A = (pervvert1(0) - pervvert2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                        B = (pervvert1(0) - doppar1gor2(0)) * (doppar1gor12(1) - doppar1gor2(1)) - (pervvert1(1) - doppar1gor2(1)) * (doppar1gor12(0) - doppar1gor2(0))
                                        C = (pervvert1(0) - pervvert2(0)) * (pervvert1(1) - doppar1gor2(1)) - (pervvert1(1) - pervvert2(1)) * (pervvert1(0) - doppar1gor2(0))
                                        Dim PX = (p2gg1(0) - p2gg2(0)) * (p1gg2(1) - p1gg1(1)) - (p2gg1(1) - p2gg2(1)) * (p1gg2(0) - p1gg1(0))
                                        Dim PY = (p2gg1(0) - p1gg1(0)) * (p1gg2(1) - p1gg1(1)) - (p2gg1(1) - p1gg1(1)) * (p1gg2(0) - p1gg1(0))
                                        Dim PC = (p2gg1(0) - p2gg2(0)) * (p2gg1(1) - p1gg1(1)) - (p2gg1(1) - p2gg2(1)) * (p2gg1(0) - p1gg1(0))
                                        If A <> 0 Then
                                            X = B / A
                                            Y = C / A
                                            po(0) = pervvert1(0) + X * (pervvert2(0) - pervvert1(0))
                                            po(1) = pervvert1(1) + X * (pervvert2(1) - pervvert1(1))
                                            dbprops(18).value = Math.Sqrt((pervgor2(0) - (po(0) - T2(0))) * (pervgor2(0) - (po(0) - T2(0))) + (pervgor2(1) - (po(1) - T2(1))) * (pervgor2(1) - (po(1) - T2(1))))
                                            dbpropsPred(16).value = Math.Sqrt((doppar1gor1(0) - (po(0) - oporaPred(0))) * (doppar1gor1(0) - (po(0) - oporaPred(0))) + (doppar1gor1(1) - (po(1) - oporaPred(1))) * (doppar1gor1(1) - (po(1) - oporaPred(1))))

                                            Dim PX1 = PY / PX
                                            Dim PY1 = PC / PX
                                            po2(0) = p2gg1(0) + PX1 * (p2gg2(0) - p2gg1(0))
                                            po2(1) = p2gg1(1) + PX1 * (p2gg2(1) - p2gg1(1))
                                            dbprops(22).value = Math.Sqrt((p2g2(0) - (po2(0) - T2(0))) * (p2g2(0) - (po2(0) - T2(0))) + (p2g2(1) - (po2(1) - T2(1))) * (p2g2(1) - (po2(1) - T2(1))))
                                            dbpropsPred(20).value = Math.Sqrt((p1g1(0) - (po2(0) - oporaPred(0))) * (p1g1(0) - (po2(0) - oporaPred(0))) + (p1g1(1) - (po2(1) - oporaPred(1))) * (p1g1(1) - (po2(1) - oporaPred(1))))
                                        End If
                                    End If
                                    k2 = 0
                                    doppar1gor1 = dbprops(17).value
                                    doppar1gor11 = dbprops(19).value

                                    doppar1gor2(0) = doppar1gor1(0) + T2(0)
                                    doppar1gor2(1) = doppar1gor1(1) + T2(1)
                                    doppar1gor2(2) = 0

                                    doppar1gor12(0) = doppar1gor11(0) + T2(0)
                                    doppar1gor12(1) = doppar1gor11(1) + T2(1)
                                    doppar1gor12(2) = 0

                                    p1g1 = dbprops(21).value
                                    p1g2 = dbprops(23).value

                                    p1gg1(0) = p1g1(0) + T2(0)
                                    p1gg1(1) = p1g1(1) + T2(1)
                                    p1gg1(2) = 0

                                    p1gg2(0) = p1g2(0) + T2(0)
                                    p1gg2(1) = p1g2(1) + T2(1)
                                    p1gg2(2) = 0
                                End If

                                ' Middle fibre line (CheckBox4). The DISTANCE/12 pair of this
                                ' block is intersected with the doppar2 pair saved from the
                                ' earlier block, writing property 11 here and property 9 on the
                                ' earlier block, measured from pip.
                                If CheckBox4.Checked = True Then

                                    If Button2.Tag = "1" Then
                                        dbprops(15).value = CShort(0)
                                    Else
                                        dbprops(15).value = CShort(1)
                                    End If

                                    dbprops(13).value = CDbl(TextBox7.Text.Replace(".", ","))

                                    If ComboBox1.SelectedIndex = 0 And i = 1 Then
                                        If k2 = 0 Then
                                            doppar2vert1 = dbprops(DISTANCE).value
                                            doppar2vert11 = dbprops(12).value
                                            doppar2vert2(0) = doppar2vert1(0) + T2(0)
                                            doppar2vert2(1) = doppar2vert1(1) + T2(1)
                                            doppar2vert2(2) = 0
                                            doppar2vert12(0) = doppar2vert11(0) + T2(0)
                                            doppar2vert12(1) = doppar2vert11(1) + T2(1)
                                            doppar2vert12(2) = 0

                                            A3 = (doppar2vert2(0) - doppar2vert12(0)) * (doppar2gor12(1) - doppar2gor2(1)) - (doppar2vert2(1) - doppar2vert12(1)) * (doppar2gor12(0) - doppar2gor2(0))
                                            B3 = (doppar2vert2(0) - doppar2gor2(0)) * (doppar2gor12(1) - doppar2gor2(1)) - (doppar2vert2(1) - doppar2gor2(1)) * (doppar2gor12(0) - doppar2gor2(0))
                                            C3 = (doppar2vert2(0) - doppar2vert12(0)) * (doppar2vert2(1) - doppar2gor2(1)) - (doppar2vert2(1) - doppar2vert12(1)) * (doppar2vert2(0) - doppar2gor2(0))
                                            ' A3 = 0 means the lines are parallel, and the middle
                                            ' line keeps its lengths.
                                            If A3 <> 0 Then
                                                X3 = B3 / A3
                                                Y3 = C3 / A3

                                                po5(0) = doppar2vert2(0) + X3 * (doppar2vert12(0) - doppar2vert2(0))
                                                po5(1) = doppar2vert2(1) + X3 * (doppar2vert12(1) - doppar2vert2(1))
                                                dbprops(11).value = Math.Sqrt((doppar2vert11(0) - (po5(0) - T2(0))) * (doppar2vert11(0) - (po5(0) - T2(0))) + (doppar2vert11(1) - (po5(1) - T2(1))) * (doppar2vert11(1) - (po5(1) - T2(1))))
                                                dbpropsPred(9).value = Math.Sqrt((doppar2gor1(0) - (po5(0) - pip(0))) * (doppar2gor1(0) - (po5(0) - pip(0))) + (doppar2gor1(1) - (po5(1) - pip(1))) * (doppar2gor1(1) - (po5(1) - pip(1))))
                                            End If
                                        End If
                                        k2 = 0
                                        ' The middle pair is reloaded from this block, and pip
                                        ' advances afterwards to this block's start.
                                        doppar2gor1 = dbprops(DISTANCE).value
                                        doppar2gor11 = dbprops(12).value
                                        doppar2gor2(0) = doppar2gor1(0) + T2(0)
                                        doppar2gor2(1) = doppar2gor1(1) + T2(1)
                                        doppar2gor2(2) = 0
                                        doppar2gor12(0) = doppar2gor11(0) + T2(0)
                                        doppar2gor12(1) = doppar2gor11(1) + T2(1)
                                        doppar2gor12(2) = 0
                                    End If

                                    pip(0) = T2(0)
                                    pip(1) = T2(1)
                                    pip(2) = T2(2)
                                End If

                                ' Upper fibre line in three-line mode, taking its value from
                                ' TextBox6 and its flag from Button1. The p1v/p2v join uses pip2
                                ' as in two-line mode.
                                If CheckBox5.Checked = True Then
                                    dbprops(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                    If Button1.Tag = "1" Then
                                        dbprops(40).value = CShort(0)
                                    Else
                                        dbprops(40).value = CShort(1)
                                    End If

                                    If ComboBox1.SelectedIndex = 0 Then
                                        If k4 = 0 And i = 1 Then
                                            p2v1 = dbprops(29).value
                                            p2v2 = dbprops(31).value

                                            p2vv1(0) = p2v1(0) + T2(0)
                                            p2vv1(1) = p2v1(1) + T2(1)
                                            p2vv1(2) = 0
                                            p2vv2(0) = p2v2(0) + T2(0)
                                            p2vv2(1) = p2v2(1) + T2(1)
                                            p2vv2(2) = 0

                                            A2 = (p2vv1(0) - p2vv2(0)) * (p1vv2(1) - p1vv1(1)) - (p2vv1(1) - p2vv2(1)) * (p1vv2(0) - p1vv1(0))
                                            B2 = (p2vv1(0) - p1vv1(0)) * (p1vv2(1) - p1vv1(1)) - (p2vv1(1) - p1vv1(1)) * (p1vv2(0) - p1vv1(0))
                                            C2 = (p2vv1(0) - p2vv2(0)) * (p2vv1(1) - p1vv1(1)) - (p2vv1(1) - p2vv2(1)) * (p2vv1(0) - p1vv1(0))
                                            If A2 <> 0 Then
                                                X2 = B2 / A2
                                                Y2 = C2 / A2
                                                po3(0) = p2vv1(0) + X2 * (p2vv2(0) - p2vv1(0))
                                                po3(1) = p2vv1(1) + X2 * (p2vv2(1) - p2vv1(1))
                                                dbprops(30).value = Math.Sqrt((p2v2(0) - (po3(0) - T2(0))) * (p2v2(0) - (po3(0) - T2(0))) + (p2v2(1) - (po3(1) - T2(1))) * (p2v2(1) - (po3(1) - T2(1))))
                                                dbpropsPred(28).value = Math.Sqrt((p1v1(0) - (po3(0) - pip2(0))) * (p1v1(0) - (po3(0) - pip2(0))) + (p1v1(1) - (po3(1) - pip2(1))) * (p1v1(1) - (po3(1) - pip2(1))))
                                            End If
                                        End If

                                        k4 = 0
                                        p1v1 = dbprops(29).value
                                        p1v2 = dbprops(31).value
                                        p1vv1(0) = p1v1(0) + T2(0)
                                        p1vv1(1) = p1v1(1) + T2(1)
                                        p1vv1(2) = 0
                                        p1vv2(0) = p1v2(0) + T2(0)
                                        p1vv2(1) = p1v2(1) + T2(1)
                                        p1vv2(2) = 0

                                    End If

                                    pip2(0) = T2(0)
                                    pip2(1) = T2(1)
                                    pip2(2) = T2(2)
                                End If

                                ' Lower fibre line in three-line mode, taking its value from
                                ' TextBox8 and its flag from Button3. The vtor join uses pip3.
                                If CheckBox6.Checked = True Then

                                    If Button3.Tag = "1" Then
                                        dbprops(41).value = CShort(0)
                                    Else
                                        dbprops(41).value = CShort(1)
                                    End If

                                    dbprops(38).value = CDbl(TextBox8.Text.Replace(".", ","))

                                    If ComboBox1.SelectedIndex = 0 Then

                                        If k3 = 0 And i = 1 Then
                                            vtorgor11 = dbprops(35).value
                                            vtorgor12 = dbprops(37).value
                                            vtorvert11(0) = vtorgor11(0) + T2(0)
                                            vtorvert11(1) = vtorgor11(1) + T2(1)
                                            vtorvert11(2) = 0
                                            vtorvert12(0) = vtorgor12(0) + T2(0)
                                            vtorvert12(1) = vtorgor12(1) + T2(1)
                                            vtorvert12(2) = 0

                                            A1 = (vtorvert11(0) - vtorvert12(0)) * (vtorvert2(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert12(1)) * (vtorvert2(0) - vtorvert1(0))
                                            B1 = (vtorvert11(0) - vtorvert1(0)) * (vtorvert2(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert1(1)) * (vtorvert2(0) - vtorvert1(0))
                                            C1 = (vtorvert11(0) - vtorvert12(0)) * (vtorvert11(1) - vtorvert1(1)) - (vtorvert11(1) - vtorvert12(1)) * (vtorvert11(0) - vtorvert1(0))
                                            If A1 <> 0 Then
                                                X1 = B1 / A1
                                                Y1 = C1 / A1

                                                po4(0) = vtorvert11(0) + X1 * (vtorvert12(0) - vtorvert11(0))
                                                po4(1) = vtorvert11(1) + X1 * (vtorvert12(1) - vtorvert11(1))
                                                dbprops(36).value = Math.Sqrt((vtorgor12(0) - (po4(0) - T2(0))) * (vtorgor12(0) - (po4(0) - T2(0))) + (vtorgor12(1) - (po4(1) - T2(1))) * (vtorgor12(1) - (po4(1) - T2(1))))
                                                dbpropsPred(34).value = Math.Sqrt((vtorgor1(0) - (po4(0) - pip3(0))) * (vtorgor1(0) - (po4(0) - pip3(0))) + (vtorgor1(1) - (po4(1) - pip3(1))) * (vtorgor1(1) - (po4(1) - pip3(1))))
                                            End If
                                        End If
                                        k3 = 0
                                        vtorgor1 = dbprops(35).value
                                        vtorgor2 = dbprops(37).value
                                        vtorvert1(0) = vtorgor1(0) + T2(0)
                                        vtorvert1(1) = vtorgor1(1) + T2(1)
                                        vtorvert1(2) = 0
                                        vtorvert2(0) = vtorgor2(0) + T2(0)
                                        vtorvert2(1) = vtorgor2(1) + T2(1)
                                        vtorvert2(2) = 0

                                    End If

                                    pip3(0) = T2(0)
                                    pip3(1) = T2(1)
                                    pip3(2) = T2(2)

                                End If

                                ' Each of the eight on/off combinations of CheckBox5, CheckBox4
                                ' and CheckBox6 matches exactly one of these tests, so exactly one
                                ' three-line label is written.
                                Try
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False) Then
                                        dbprops(8).value = "7) 3 Линии"
                                    End If
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True) Then
                                        dbprops(8).value = "8) 3 Линии с ВОЛС"
                                    End If

                                    If (CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False) Then
                                        dbprops(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                                    End If
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False) Then
                                        dbprops(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                                    End If
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True) Then
                                        dbprops(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                                    End If
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True) Then
                                        dbprops(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                                    End If

                                    If (CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True) Then
                                        dbprops(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                                    End If
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False) Then
                                        dbprops(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                                    End If

                                Catch ex As Exception

                                End Try

                                ' Three-line mode also delegates to SOPR when ComboBox1 index is 1
                                ' or 2, for the first piece only.
                                If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And i = 1 Then
                                    If k2 = 0 Then
                                        SOPR(dbprops, dbpropsPred, Double.Parse(TextBox9.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture), T2, oporaPred, TextBox1.Text)
                                    End If
                                    k2 = 0
                                End If

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                    ' Hands this piece's properties and start point to the next iteration, so the
                    ' next piece joins against this block.
                    dbpropsPred = dbprops
                    oporaPred(0) = T2(0)
                    oporaPred(1) = T2(1)
                    oporaPred(2) = T2(2)
                    RIS = 1
                    ' PREDDL takes the length of the piece before this one. For example, pieces of
                    ' 100 and 80 leave PREDDL = 0 after the first piece and 100 after the second.
                    PREDDL = rastopr
                    rastopr = rast2
                    ' Applies the property changes before the block is made visible.
                    newBlockRef.Update() 'Обновляем блок, чтобы внести изменения;

                    Try
                        newBlockRef.Visible = True
                    Catch ex As Exception
                    End Try

                    ' The end of this piece becomes the start of the next. Because T2 is ByRef,
                    ' the caller also sees the last end point, and TN mirrors it.
                    T2(0) = T1(0)
                    T2(1) = T1(1)
                    T2(2) = T1(2)
                    TN(0) = T2(0)
                    TN(1) = T2(1)
                    TN(2) = T2(2)
                    ' TextBox3 must hold an integer. Otherwise this line throws, the next line is
                    ' skipped, and starBlock keeps the older block.
                    TextBox3.Text = CInt(TextBox3.Text) + 1

                    ' The block just drawn becomes the source for later copies and is returned to
                    ' the caller through the ByRef argument.
                    starBlock = newBlockRef

                Catch ex As Exception

                End Try

            Next

        Catch ex As Exception

        End Try

        ' Shows the last block in case an exception skipped the in-loop Visible call. If no block
        ' was ever created, the call on Nothing falls into the empty Catch.
        Try
            newBlockRef.Visible = True
        Catch ex As Exception
        End Try

    End Sub

End Class
