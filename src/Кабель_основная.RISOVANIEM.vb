' Draws a cable route into the active drawing through late-bound AutoCAD ActiveX calls. The user
' picks an end point, the run from T2 to that point is optionally split into equal segments, and
' one dynamic block is inserted per segment: the first is named Муфта and the rest Кабельная
' линия. Each block's attributes and dynamic properties are filled from the form's text boxes,
' check boxes, combo boxes and grid. When opora is non-empty, the line ends of starBlock and of
' the first new block are both shortened to the intersection of their matching lines. Results go
' back through the ByRef T2, Gold and starBlock and through class fields.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T2 is the start point and is overwritten with each segment end, so the caller gets the last
    ''' end. Gold receives the angle of the last segment. starBlock is read as the previous block
    ''' only when opora is non-empty, and on return holds the last inserted block. Nearly every step
    ''' sits in its own Try with an empty Catch, so a failing step leaves its property unchanged and
    ''' the run goes on.
    ''' </summary>
    Sub RISOVANIEM(ByVal Activdoc As Object, ByRef T2 As Double(), ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        ' blok2 holds the dynamic property collection of the block being joined to: first
        ' starBlock's, then each new block's, after each iteration. blokDyn is the collection of
        ' the block inserted in the current iteration.
        Dim blok2, blokDyn, T, T1 As Object
        Dim masDL(2) As Double
        Dim masDL1(2) As Double
        Dim masDL2(2) As Double
        ' TOPOR, TSv, TZv and PEREM are insertion points of the previous block. They turn an
        ' intersection point back into that block's local coordinates: TOPOR for the 17/19, 21/23
        ' and single-line DISTANCE/12 pairs, TSv for 29/31, TZv for 35/37, and PEREM for
        ' DISTANCE/12 in three-line mode. Each advances to T2 only when its own pair is processed.
        Dim TOPOR(2) As Double
        Dim TSv(2) As Double
        Dim TZv(2) As Double
        Dim PEREM(2) As Double
        ' Keeps the opora argument in a class field for later use outside this method.
        starOpora = opora
        ' sumDL holds the length of the segment drawn last in this call, so PREDDL can be given
        ' the length of the segment before it.
        Dim sumDL As Double = 0
        Dim objproc As New Process
        ' Brings the first process named "acad" to the foreground before the point prompt. If no
        ' such process runs, indexing (0) throws, the empty Catch ignores it, and drawing goes on.
        Try
            objproc = Process.GetProcessesByName("acad")(0)
            SetForegroundWindow(objproc.MainWindowHandle)
        Catch ex As Exception
        End Try

        ' Each TLn pair holds block-relative point properties read from a dynamic block, or the
        ' same points moved into world coordinates by adding T2's X and Y with Z set to 0. Only
        ' indexes 0 and 1 take part in the calculations.
        Dim TL1(2) As Double
        Dim TL2(2) As Double
        Dim TL3(2) As Double
        Dim TL4(2) As Double
        Dim TL5(2) As Double
        Dim TL6(2) As Double
        Dim TL7(2) As Double
        Dim TL8(2) As Double
        Dim TL9(2) As Double
        Dim TL10(2) As Double
        Dim TL11(2) As Double
        Dim TL12(2) As Double
        Dim TL13(2) As Double
        Dim TL14(2) As Double
        Dim TL15(2) As Double
        Dim TL16(2) As Double
        Dim TL17(2) As Double
        Dim TL18(2) As Double
        Dim TL19(2) As Double
        Dim TL20(2) As Double
        Dim TL21(2) As Double
        Dim TL22(2) As Double
        Dim TL23(2) As Double
        Dim TL24(2) As Double
        Dim TL25(2) As Double
        Dim TL26(2) As Double
        Dim TL27(2) As Double
        Dim TL28(2) As Double
        Dim TL29(2) As Double
        Dim TL30(2) As Double
        Dim TL31(2) As Double
        Dim TL32(2) As Double
        Dim TL33(2) As Double
        Dim TL34(2) As Double
        Dim TL35(2) As Double
        Dim TL36(2) As Double
        Dim TL37(2) As Double
        Dim TL38(2) As Double
        Dim TL39(2) As Double
        Dim TL40(2) As Double
        Dim TL41(2) As Double
        Dim TL42(2) As Double
        Dim TL43(2) As Double
        Dim TL44(2) As Double
        Dim TL45(2) As Double
        Dim TL46(2) As Double
        Dim TL47(2) As Double
        Dim TL48(2) As Double
        Dim TL49(2) As Double
        Dim TL50(2) As Double
        ' The ddd objects hold late-bound cross-product terms and their ratios for the line
        ' intersections computed further down.
        Dim TL51, TL52 As Object
        Dim ddd10, ddd11, ddd12, ddd14, ddd16 As Object
        Dim ddd20, ddd21, ddd22, ddd23, ddd24 As Object
        Dim ddd30, ddd31, ddd32, ddd33, ddd34 As Object
        Dim ddd40, ddd41, ddd42, ddd43, ddd44 As Object
        ' A col flag of 1 blocks the intersection trimming. The flags drop to 0 only when opora is
        ' non-empty. Trimming also needs n = 1, so it happens only for the first segment of a call
        ' that was given an existing block.
        Dim col1 As Object = 1
        Dim col2 As Object = 1
        Dim col3 As Object = 1
        Dim col5 As Object = 1
        Dim col4 As Object = 1
        Try
            ' With an empty opora, starBlock is not touched and none of the previous-pair points
            ' are loaded.
            If opora <> "" Then
                col1 = 0
                col2 = 0
                col3 = 0
                col5 = 0
                col4 = 0
                ' TOPOR takes starBlock's insertion point, and the other three previous-block
                ' origins start from the same point.
                blok2 = starBlock.GetDynamicBlockProperties
                TOPOR = starBlock.Insertionpoint
                TSv(0) = TOPOR(0)
                TSv(1) = TOPOR(1)
                TSv(2) = TOPOR(2)
                TZv(0) = TOPOR(0)
                TZv(1) = TOPOR(1)
                TZv(2) = TOPOR(2)
                PEREM(0) = TOPOR(0)
                PEREM(1) = TOPOR(1)
                PEREM(2) = TOPOR(2)
                ' Neither CheckBox1M nor CheckBox3M: starBlock has a single line given by the
                ' DISTANCE and 12 point properties. Example: TL1 = (2, 0.5) and T2 = (100, 50)
                ' give TL9 = (102, 50.5, 0).
                If CheckBox1M.Checked = False And CheckBox3M.Checked = False Then
                    TL51 = blok2(9).value
                    TL1 = blok2(DISTANCE).value
                    TL2 = blok2(12).value
                    TL9(0) = TL1(0) + T2(0)
                    TL9(1) = TL1(1) + T2(1)
                    TL9(2) = 0
                    TL10(0) = TL2(0) + T2(0)
                    TL10(1) = TL2(1) + T2(1)
                    TL10(2) = 0
                End If

                ' And binds tighter than Or, so this is an exclusive or: exactly one of the two
                ' boxes is checked. It loads the 17/19 and 21/23 pairs, plus 29/31 and 35/37 for
                ' the optional extra lines.
                If CheckBox1M.Checked = True And CheckBox3M.Checked = False Or CheckBox1M.Checked = False And CheckBox3M.Checked = True Then
                    TL1 = blok2(17).value
                    TL2 = blok2(19).value
                    TL9(0) = TL1(0) + T2(0)
                    TL9(1) = TL1(1) + T2(1)
                    TL9(2) = 0
                    TL10(0) = TL2(0) + T2(0)
                    TL10(1) = TL2(1) + T2(1)
                    TL10(2) = 0
                    TL17 = blok2(21).value
                    TL18 = blok2(23).value
                    TL24(0) = TL17(0) + T2(0)
                    TL24(1) = TL17(1) + T2(1)
                    TL24(2) = 0
                    TL25(0) = TL18(0) + T2(0)
                    TL25(1) = TL18(1) + T2(1)
                    TL25(2) = 0

                    TL26 = blok2(29).value
                    TL27 = blok2(31).value
                    TL36(0) = TL26(0) + T2(0)
                    TL36(1) = TL26(1) + T2(1)
                    TL36(2) = 0
                    TL37(0) = TL27(0) + T2(0)
                    TL37(1) = TL27(1) + T2(1)
                    TL37(2) = 0

                    TL38 = blok2(35).value
                    TL39 = blok2(37).value
                    TL45(0) = TL38(0) + T2(0)
                    TL45(1) = TL38(1) + T2(1)
                    TL45(2) = 0
                    TL46(0) = TL39(0) + T2(0)
                    TL46(1) = TL39(1) + T2(1)
                    TL46(2) = 0
                End If

                ' Both boxes checked: the 17/19 pair now fills TL9/TL10, so the DISTANCE/12 pair
                ' moves into TL31/TL32 and is later matched by the three-line branch.
                If CheckBox1M.Checked = True And CheckBox3M.Checked = True Then
                    TL1 = blok2(17).value
                    TL2 = blok2(19).value
                    TL9(0) = TL1(0) + T2(0)
                    TL9(1) = TL1(1) + T2(1)
                    TL9(2) = 0
                    TL10(0) = TL2(0) + T2(0)
                    TL10(1) = TL2(1) + T2(1)
                    TL10(2) = 0

                    TL17 = blok2(21).value
                    TL18 = blok2(23).value
                    TL24(0) = TL17(0) + T2(0)
                    TL24(1) = TL17(1) + T2(1)
                    TL24(2) = 0
                    TL25(0) = TL18(0) + T2(0)
                    TL25(1) = TL18(1) + T2(1)
                    TL25(2) = 0

                    TL19 = blok2(DISTANCE).value
                    TL20 = blok2(12).value
                    TL31(0) = TL19(0) + T2(0)
                    TL31(1) = TL19(1) + T2(1)
                    TL31(2) = 0
                    TL32(0) = TL20(0) + T2(0)
                    TL32(1) = TL20(1) + T2(1)
                    TL32(2) = 0

                    TL26 = blok2(29).value
                    TL27 = blok2(31).value
                    TL36(0) = TL26(0) + T2(0)
                    TL36(1) = TL26(1) + T2(1)
                    TL36(2) = 0
                    TL37(0) = TL27(0) + T2(0)
                    TL37(1) = TL27(1) + T2(1)
                    TL37(2) = 0

                    TL38 = blok2(35).value
                    TL39 = blok2(37).value
                    TL45(0) = TL38(0) + T2(0)
                    TL45(1) = TL38(1) + T2(1)
                    TL45(2) = 0
                    TL46(0) = TL39(0) + T2(0)
                    TL46(1) = TL39(1) + T2(1)
                    TL46(2) = 0
                End If
            End If

        Catch ex As Exception

        End Try
        ' nnn is the number of segments, and ddd3 the remaining distance still to cover along the
        ' picked direction.
        Dim nnn As Integer
        Dim ddd, ddd1, ddd2, ddd3 As Double
        Dim UGOL1 As Double
        Try
            ' GetPoint rubber-bands from T2. If it throws, for example on cancel, the outer Catch
            ' skips the whole loop, and the final Visible call fails quietly because T is still
            ' Nothing.
            masDL = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")
            ' masDL1 keeps the picked target, because masDL is reused below as the end of each
            ' segment.
            masDL(2) = 0
            masDL1(0) = masDL(0)
            masDL1(1) = masDL(1)
            nnn = 1
            ' Planar distance from T2 to the picked point, less 0.0001. It is the denominator of
            ' the first interpolation.
            ddd3 = Math.Sqrt(Math.Abs(masDL(0) - T2(0)) * Math.Abs(masDL(0) - T2(0)) + Math.Abs(masDL(1) - T2(1)) * Math.Abs(masDL(1) - T2(1))) - 0.0001
            Try
                ' CheckBox7 turns on splitting into pieces no longer than the value in TextBox11.
                If CheckBox7.Checked = True Then
                    ddd3 = Math.Sqrt(Math.Abs(masDL(0) - T2(0)) * Math.Abs(masDL(0) - T2(0)) + Math.Abs(masDL(1) - T2(1)) * Math.Abs(masDL(1) - T2(1))) - 0.0001
                    ' The text is compared to ddd3 through late-bound conversion, so non-numeric
                    ' text throws and nnn stays 1. Example: ddd3 = 250 and TextBox11 = "100" give
                    ' nnn = Fix(2.5) + 1 = 3.
                    If TextBox11.Text < ddd3 Then
                        nnn = Fix(ddd3 / CDbl(TextBox11.Text)) + 1
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Equal segment length. With the numbers above, ddd = 250 / 3 ≈ 83.33.
            ddd2 = ddd3 / nnn
            ddd = ddd2
            ' Each pass moves T2 forward by ddd toward masDL1. Continuing the example: pass 1 goes
            ' 83.33/250 = 1/3 of the way, pass 2 goes 83.33/166.67 = 1/2 of what is left, and pass
            ' 3 goes 83.33/83.33 = 1, landing exactly on masDL1.
            For n = 1 To nnn
                masDL2(0) = T2(0)
                masDL2(1) = T2(1)
                masDL2(2) = T2(2)
                ' Interpolates from the current start (masDL2, a copy of T2) toward the fixed
                ' target, by the fraction ddd of the remaining distance ddd3.
                masDL(0) = masDL2(0) + (masDL1(0) - masDL2(0)) * ddd / ddd3
                masDL(1) = masDL2(1) + (masDL1(1) - masDL2(1)) * ddd / ddd3
                masDL(2) = 0
                ' Shrinks the remaining distance after it has been used, so the next fraction is
                ' taken relative to the new start point.
                ddd3 = ddd3 - ddd
                Try
                    T = Nothing
                    ' The first segment gets the Муфта block and later segments get Кабельная
                    ' линия. Both are inserted at T2 with unit scale and zero rotation.
                    If n = 1 Then
                        Try

                            T = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                        Catch ex As Exception
                            ' On failure InsertBlock1 is called and the insertion retried, then
                            ' retried once more, and finally a message box appears. If every
                            ' attempt fails, T stays Nothing, the next line throws, and the
                            ' per-segment Catch skips the rest of this segment without advancing
                            ' T2.
                            Try
                                InsertBlock1()
                                T = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                            Catch
                                Try
                                    T = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical + vbOKOnly, "Ошибка")
                                End Try
                            End Try
                        End Try
                    Else
                        Try

                            T = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                InsertBlock1()
                                T = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch
                                Try
                                    T = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical + vbOKOnly, "Ошибка")
                                End Try
                            End Try
                        End Try
                    End If
                    ' The block stays hidden while its properties are edited, and becomes visible
                    ' after T.Update further down.
                    T.Visible = False
                    ' Attributes and dynamic properties are reached by position, so every numeric
                    ' index below depends on the order inside the block definition.
                    T1 = T.GetAttributes
                    blokDyn = T.GetDynamicBlockProperties
                    Try
                        ' Assigning a layer that does not exist throws, which sends control to the
                        ' fallback below that creates the layer.
                        T.Layer = TextBox1M.Text
                    Catch ex As Exception
                        Try

                            ' Creates the layer named in TextBox1M with the color and lineweight
                            ' of layer Кабель_КЛ and a Continuous linetype. If Кабель_КЛ is
                            ' absent, nothing is added, and the retry at the end fails into the
                            ' empty Catch.
                            Dim lay As Object = Activdoc.Layers
                            For i As Object = 0 To lay.count - 1
                                If lay(i).Name = "Кабель_КЛ" Then
                                    Dim LAY3 As Object = Activdoc.Layers.Add(TextBox1M.Text)
                                    LAY3.TrueColor = lay(i).truecolor
                                    LAY3.Linetype = "Continuous"
                                    LAY3.Lineweight = lay(i).Lineweight
                                    Exit For
                                End If
                            Next
                            ' Retries the assignment once the layer may exist.
                            T.Layer = TextBox1M.Text
                        Catch
                        End Try
                    End Try
                    Try
                        ' Property 76 becomes 0 when the segment end is at or to the right of its
                        ' start in X, and 1 when it lies to the left.
                        If masDL(0) >= T2(0) Then
                            blokDyn(76).value = CShort(0)
                        Else
                            blokDyn(76).value = CShort(1)
                        End If
                    Catch ex As Exception

                    End Try

                    ' Angle and length of this segment, both measured from T2. They are written
                    ' into properties 4 and 3 and later passed out through Gold and sumDL.
                    UGOL1 = Activdoc.Utility.AngleFromXAxis(T2, masDL)
                    ddd1 = Math.Sqrt(((T2(0) - masDL(0)) * (T2(0) - masDL(0)) + (T2(1) - masDL(1)) * (T2(1) - masDL(1))))
                    ' Attribute 0 joins two texts. TextBox3M is refreshed after each segment, so
                    ' the next block gets the next number.
                    T1(0).TextString = TextBox2M.Text + TextBox3M.Text
                    blokDyn(3).value = ddd1
                    blokDyn(4).value = UGOL1
                    Try
                        ' Attribute 20 is built as ComboBox8^ComboBox9#row1^row2…, each row being
                        ' column 1 of DataGridView3 with a suffix chosen by CheckBox14. Example:
                        ' rows "A" and "B" with CheckBox14 off give "x^y#A**Соед.^B**Соед.".
                        If DataGridView3.RowCount > 0 Then
                            Dim textstr As String = ""
                            For i = 0 To DataGridView3.RowCount - 1
                                If i = 0 Then
                                    If CheckBox14.Checked = False Then
                                        textstr = CStr(DataGridView3.Item(1, i).Value) + "**Соед."
                                    Else
                                        textstr = CStr(DataGridView3.Item(1, i).Value) + "**Тран."
                                    End If
                                Else
                                    If CheckBox14.Checked = False Then
                                        textstr = textstr + "^" + CStr(DataGridView3.Item(1, i).Value) + "**Соед."
                                    Else
                                        textstr = textstr + "^" + CStr(DataGridView3.Item(1, i).Value) + "**Тран."
                                    End If
                                End If
                            Next
                            ' With an empty grid the text still ends with "#".
                            T1(20).TextString = ComboBox8.Text + "^" + ComboBox9.Text + "#" + textstr
                        Else
                            T1(20).TextString = ComboBox8.Text + "^" + ComboBox9.Text + "#" + ""
                        End If

                    Catch ex As Exception

                    End Try

                    ' CheckBox14 picks both the grid suffix above and the value of property 58.
                    Try
                        If CheckBox14.Checked = True Then
                            blokDyn(58).value = "С колодцем"
                        Else
                            blokDyn(58).value = "Без колодца"
                        End If

                        blokDyn(65).value = "1). Вариант №1"
                        T1(18).TextString = ""
                        T1(19).TextString = ""
                        ' Attribute 5 joins the prefix with a running number. With "К-" and "7" it
                        ' becomes "К-7", and TextBox23 is then raised to 8 for the next segment.
                        T1(5).TextString = TextBox22.Text + TextBox23.Text
                        Try
                            ' Properties 44 and 42 take the values in TextBox25 and TextBox24.
                            ' Non-numeric text is skipped here without stopping attributes 8 and
                            ' 9.
                            blokDyn(44).value = CDbl(TextBox25.Text)
                            blokDyn(42).value = CDbl(TextBox24.Text)
                        Catch ex As Exception

                        End Try
                        ' Attributes 8 and 9 both become "000x" followed by the Kolmuf field.
                        T1(8).TextString = "000x" + CStr(Kolmuf)
                        T1(9).TextString = "000x" + CStr(Kolmuf)
                        ' Reached only if every earlier statement in this Try succeeded. Otherwise
                        ' the counter is not advanced.
                        TextBox23.Text = CInt(TextBox23.Text) + 1
                    Catch ex As Exception

                    End Try
                    Try
                        ' Neither CheckBox1 nor CheckBox3: the new block holds a single line, and
                        ' CheckBox4 adds the optional second element to it.
                        If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                            If CheckBox4.Checked = False Then
                                blokDyn(8).value = "1) 1 Линия"
                            Else
                                blokDyn(8).value = "2) 1 Линия с ВОЛС"
                                ' A Tag of "1" on the button maps to 0 in the property, and any
                                ' other Tag maps to 1.
                                If Button2.Tag = "1" Then
                                    blokDyn(15).value = CShort(0)
                                Else
                                    blokDyn(15).value = CShort(1)
                                End If
                                ' Dots are replaced with commas before CDbl, which parses with the
                                ' current culture. Text typed as "1.5" then becomes 1.5 where the
                                ' comma is the decimal separator.
                                blokDyn(13).value = CDbl(TextBox7.Text.Replace(".", ","))

                                ' First segment after an existing block: finds where the new
                                ' block's DISTANCE→12 line crosses the previous block's line
                                ' TL9→TL10, and cuts both ends to that point.
                                If col2 = 0 And n = 1 Then
                                    TL52 = blokDyn(11).value
                                    TL4 = blokDyn(DISTANCE).value
                                    TL5 = blokDyn(12).value
                                    TL12(0) = TL4(0) + T2(0)
                                    TL12(1) = TL4(1) + T2(1)
                                    TL12(2) = 0
                                    TL13(0) = TL5(0) + T2(0)
                                    TL13(1) = TL5(1) + T2(1)
                                    TL13(2) = 0
                                    ' Cross products of 2D vectors. With P1 = TL12, P2 = TL13, Q1
                                    ' = TL9, Q2 = TL10, the parameter is t = cross(P1−Q1, Q2−Q1) /
                                    ' cross(P1−P2, Q2−Q1). A zero denominator means the lines are
                                    ' parallel, and the trim is skipped.
                                    ddd10 = (TL12(0) - TL13(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL10(0) - TL9(0))
                                    ddd14 = (TL12(0) - TL9(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL9(1)) * (TL10(0) - TL9(0))
                                    ddd16 = (TL12(0) - TL13(0)) * (TL12(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL12(0) - TL9(0))
                                    If ddd10 <> 0 Then
                                        ddd11 = ddd14 / ddd10
                                        ddd12 = ddd16 / ddd10
                                        ' Example: P1 = (0,1), P2 = (10,1), Q1 = (5,0), Q2 =
                                        ' (5,10). Then ddd10 = −100, ddd14 = −50, t = 0.5, and the
                                        ' crossing point is (5,1).
                                        TL11(0) = TL12(0) + (ddd11) * (TL13(0) - TL12(0))
                                        TL11(1) = TL12(1) + (ddd11) * (TL13(1) - TL12(1))
                                        ' Subtracting the insertion point brings the crossing
                                        ' point back into each block's local coordinates. The new
                                        ' length is measured from the new block's point 12, and
                                        ' the old block's from its DISTANCE point.
                                        blokDyn(11).value = Math.Sqrt((TL5(0) - (TL11(0) - T2(0))) * (TL5(0) - (TL11(0) - T2(0))) + (TL5(1) - (TL11(1) - T2(1))) * (TL5(1) - (TL11(1) - T2(1))))
                                        blok2(9).value = Math.Sqrt((TL1(0) - (TL11(0) - TOPOR(0))) * (TL1(0) - (TL11(0) - TOPOR(0))) + (TL1(1) - (TL11(1) - TOPOR(1))) * (TL1(1) - (TL11(1) - TOPOR(1))))
                                    End If
                                End If
                                ' The new block's DISTANCE/12 line becomes the previous line for
                                ' the next segment.
                                col2 = 0
                                TL51 = blokDyn(9).value
                                TL1 = blokDyn(DISTANCE).value
                                TL2 = blokDyn(12).value
                                TL9(0) = TL1(0) + T2(0)
                                TL9(1) = TL1(1) + T2(1)
                                TL9(2) = 0
                                TL10(0) = TL2(0) + T2(0)
                                TL10(1) = TL2(1) + T2(1)
                                TL10(2) = 0
                            End If
                        End If

                        ' Exclusive or of CheckBox1 and CheckBox3, because And binds tighter than
                        ' Or: two-line mode.
                        If CheckBox1.Checked = True And CheckBox3.Checked = False Or CheckBox1.Checked = False And CheckBox3.Checked = True Then
                            If CheckBox1.Checked = True Then
                                ' The value is split evenly over properties 24 and 26. Example:
                                ' TextBox4 = "0.6" gives 0.3 each.
                                blokDyn(24).value = CDbl(TextBox4.Text) / 2
                                blokDyn(26).value = CDbl(TextBox4.Text) / 2
                            Else
                                blokDyn(24).value = CDbl(TextBox5.Text) / 2
                                blokDyn(26).value = CDbl(TextBox5.Text) / 2
                            End If
                            ' Reads as (CheckBox1 And Not CheckBox5) Or (Not CheckBox6 And
                            ' CheckBox3). Later label assignments may overwrite this one.
                            If CheckBox1.Checked = True And CheckBox5.Checked = False Or CheckBox6.Checked = False And CheckBox3.Checked = True Then
                                blokDyn(8).value = "3) 2 Линии"
                            End If

                            ' Trims two line pairs at once: 17/19 against TL9/TL10, and 21/23
                            ' against TL24/TL25. The same cross-product formula is used for each
                            ' pair.
                            If col2 = 0 And n = 1 Then
                                TL4 = blokDyn(17).value
                                TL5 = blokDyn(19).value
                                TL15 = blokDyn(21).value
                                TL16 = blokDyn(23).value

                                TL12(0) = TL4(0) + T2(0)
                                TL12(1) = TL4(1) + T2(1)
                                TL12(2) = 0
                                TL13(0) = TL5(0) + T2(0)
                                TL13(1) = TL5(1) + T2(1)
                                TL13(2) = 0

                                ' Only X and Y of TL33/TL34 are set and used in the intersection
                                ' below.
                                TL33(0) = TL15(0) + T2(0)
                                TL33(1) = TL15(1) + T2(1)
                                TL12(2) = 0
                                TL34(0) = TL16(0) + T2(0)
                                TL34(1) = TL16(1) + T2(1)
                                TL13(2) = 0
                                ' First pair: the same ratio as in the single-line case. ddd10 = 0
                                ' skips both trims.
                                ddd10 = (TL12(0) - TL13(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL10(0) - TL9(0))
                                ddd14 = (TL12(0) - TL9(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL9(1)) * (TL10(0) - TL9(0))
                                ddd16 = (TL12(0) - TL13(0)) * (TL12(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL12(0) - TL9(0))
                                ' Second pair: ddd7 is the denominator and ddd8 the numerator for
                                ' the parameter along TL33→TL34.
                                Dim ddd7 As Object = (TL33(0) - TL34(0)) * (TL25(1) - TL24(1)) - (TL33(1) - TL34(1)) * (TL25(0) - TL24(0))
                                Dim ddd8 As Object = (TL33(0) - TL24(0)) * (TL25(1) - TL24(1)) - (TL33(1) - TL24(1)) * (TL25(0) - TL24(0))
                                Dim ddd9 As Object = (TL33(0) - TL34(0)) * (TL33(1) - TL24(1)) - (TL33(1) - TL34(1)) * (TL33(0) - TL24(0))
                                If ddd10 <> 0 Then
                                    ddd11 = ddd14 / ddd10
                                    ddd12 = ddd16 / ddd10
                                    TL11(0) = TL12(0) + (ddd11) * (TL13(0) - TL12(0))
                                    TL11(1) = TL12(1) + (ddd11) * (TL13(1) - TL12(1))
                                    ' Length from the new block's point 19 to the crossing point,
                                    ' and from the previous block's point 17, both in local
                                    ' coordinates.
                                    blokDyn(18).value = Math.Sqrt((TL5(0) - (TL11(0) - T2(0))) * (TL5(0) - (TL11(0) - T2(0))) + (TL5(1) - (TL11(1) - T2(1))) * (TL5(1) - (TL11(1) - T2(1))))
                                    blok2(16).value = Math.Sqrt((TL1(0) - (TL11(0) - TOPOR(0))) * (TL1(0) - (TL11(0) - TOPOR(0))) + (TL1(1) - (TL11(1) - TOPOR(1))) * (TL1(1) - (TL11(1) - TOPOR(1))))
                                    Dim ddd17 As Object = ddd8 / ddd7
                                    Dim ddd18 As Object = ddd9 / ddd7
                                    TL29(0) = TL33(0) + (ddd17) * (TL34(0) - TL33(0))
                                    TL29(1) = TL33(1) + (ddd17) * (TL34(1) - TL33(1))
                                    ' Same for the second line: the new block's point 23, and the
                                    ' previous block's point 21 through TL17.
                                    blokDyn(22).value = Math.Sqrt((TL16(0) - (TL29(0) - T2(0))) * (TL16(0) - (TL29(0) - T2(0))) + (TL16(1) - (TL29(1) - T2(1))) * (TL16(1) - (TL29(1) - T2(1))))
                                    blok2(20).value = Math.Sqrt((TL17(0) - (TL29(0) - TOPOR(0))) * (TL17(0) - (TL29(0) - TOPOR(0))) + (TL17(1) - (TL29(1) - TOPOR(1))) * (TL17(1) - (TL29(1) - TOPOR(1))))
                                End If

                            End If
                            col2 = 0
                            ' Both pairs of the new block become the previous lines, whether or
                            ' not trimming ran.
                            TL1 = blokDyn(17).value
                            TL2 = blokDyn(19).value
                            TL9(0) = TL1(0) + T2(0)
                            TL9(1) = TL1(1) + T2(1)
                            TL9(2) = 0
                            TL10(0) = TL2(0) + T2(0)
                            TL10(1) = TL2(1) + T2(1)
                            TL10(2) = 0

                            TL17 = blokDyn(21).value
                            TL18 = blokDyn(23).value
                            TL24(0) = TL17(0) + T2(0)
                            TL24(1) = TL17(1) + T2(1)
                            TL24(2) = 0
                            TL25(0) = TL18(0) + T2(0)
                            TL25(1) = TL18(1) + T2(1)
                            TL25(2) = 0
                            ' Reads as CheckBox5 Or (CheckBox3 And CheckBox4). Values come from
                            ' TextBox6/Button1 with CheckBox1, and from TextBox7/Button2 with
                            ' CheckBox3.
                            If CheckBox5.Checked = True Or CheckBox3.Checked = True And CheckBox4.Checked = True Then
                                If CheckBox3.Checked = False Then
                                    blokDyn(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                    If Button1.Tag = "1" Then
                                        blokDyn(40).value = CShort(0)
                                    Else
                                        blokDyn(40).value = CShort(1)
                                    End If
                                Else
                                    blokDyn(32).value = CDbl(TextBox7.Text.Replace(".", ","))
                                    If Button2.Tag = "1" Then
                                        blokDyn(40).value = CShort(0)
                                    Else
                                        blokDyn(40).value = CShort(1)
                                    End If
                                End If
                                ' Trims pair 29/31 against TL36/TL37. TSv serves as the previous
                                ' block's origin for this pair.
                                If col5 = 0 And n = 1 Then
                                    TL22 = blokDyn(29).value
                                    TL23 = blokDyn(31).value
                                    TL40(0) = TL22(0) + T2(0)
                                    TL40(1) = TL22(1) + T2(1)
                                    TL40(2) = 0
                                    TL41(0) = TL23(0) + T2(0)
                                    TL41(1) = TL23(1) + T2(1)
                                    TL41(2) = 0
                                    ' Same intersection ratio as above, applied to the 29/31
                                    ' lines. ddd30 = 0 means parallel, and nothing is changed.
                                    ddd30 = (TL40(0) - TL41(0)) * (TL37(1) - TL36(1)) - (TL40(1) - TL41(1)) * (TL37(0) - TL36(0))
                                    ddd31 = (TL40(0) - TL36(0)) * (TL37(1) - TL36(1)) - (TL40(1) - TL36(1)) * (TL37(0) - TL36(0))
                                    ddd32 = (TL40(0) - TL41(0)) * (TL40(1) - TL36(1)) - (TL40(1) - TL41(1)) * (TL40(0) - TL36(0))
                                    If ddd30 <> 0 Then
                                        ddd33 = ddd31 / ddd30
                                        ddd34 = ddd32 / ddd30
                                        TL30(0) = TL40(0) + (ddd33) * (TL41(0) - TL40(0))
                                        TL30(1) = TL40(1) + (ddd33) * (TL41(1) - TL40(1))
                                        blokDyn(30).value = Math.Sqrt((TL23(0) - (TL30(0) - T2(0))) * (TL23(0) - (TL30(0) - T2(0))) + (TL23(1) - (TL30(1) - T2(1))) * (TL23(1) - (TL30(1) - T2(1))))
                                        ' Local length in the previous block, measured from its 29
                                        ' point TL26 after subtracting TSv.
                                        blok2(28).value = Math.Sqrt((TL26(0) - (TL30(0) - TSv(0))) * (TL26(0) - (TL30(0) - TSv(0))) + (TL26(1) - (TL30(1) - TSv(1))) * (TL26(1) - (TL30(1) - TSv(1))))
                                    End If

                                End If
                                col5 = 0
                                TL26 = blokDyn(29).value
                                TL27 = blokDyn(31).value
                                TL36(0) = TL26(0) + T2(0)
                                TL36(1) = TL26(1) + T2(1)
                                TL36(2) = 0
                                TL37(0) = TL27(0) + T2(0)
                                TL37(1) = TL27(1) + T2(1)
                                TL37(2) = 0
                                ' TSv moves to this block's origin only when the pair was handled,
                                ' so it stays in step with TL36/TL37.
                                TSv(0) = T2(0)
                                TSv(1) = T2(1)
                                TSv(2) = T2(2)
                            End If

                            ' Reads as (CheckBox4 And CheckBox1) Or CheckBox6. With CheckBox1 the
                            ' values come from TextBox7/Button2, otherwise from TextBox8/Button3.
                            If CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True Then
                                If CheckBox1.Checked = True Then
                                    blokDyn(38).value = CDbl(TextBox7.Text.Replace(".", ","))
                                    If Button2.Tag = "1" Then
                                        blokDyn(41).value = CShort(0)
                                    Else
                                        blokDyn(41).value = CShort(1)
                                    End If
                                Else
                                    blokDyn(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                    If Button3.Tag = "1" Then
                                        blokDyn(41).value = CShort(0)
                                    Else
                                        blokDyn(41).value = CShort(1)
                                    End If
                                End If
                                ' Trims pair 35/37 against TL45/TL46, with TZv as the previous
                                ' block's origin.
                                If col3 = 0 And n = 1 Then
                                    TL43 = blokDyn(35).value
                                    TL44 = blokDyn(37).value
                                    TL47(0) = TL43(0) + T2(0)
                                    TL47(1) = TL43(1) + T2(1)
                                    TL47(2) = 0
                                    TL48(0) = TL44(0) + T2(0)
                                    TL48(1) = TL44(1) + T2(1)
                                    TL48(2) = 0
                                    ddd20 = (TL47(0) - TL48(0)) * (TL46(1) - TL45(1)) - (TL47(1) - TL48(1)) * (TL46(0) - TL45(0))
                                    ddd21 = (TL47(0) - TL45(0)) * (TL46(1) - TL45(1)) - (TL47(1) - TL45(1)) * (TL46(0) - TL45(0))
                                    ddd22 = (TL47(0) - TL48(0)) * (TL47(1) - TL45(1)) - (TL47(1) - TL48(1)) * (TL47(0) - TL45(0))
                                    If ddd20 <> 0 Then
                                        ddd23 = ddd21 / ddd20
                                        ddd24 = ddd22 / ddd20
                                        TL42(0) = TL47(0) + (ddd23) * (TL48(0) - TL47(0))
                                        TL42(1) = TL47(1) + (ddd23) * (TL48(1) - TL47(1))
                                        blokDyn(36).value = Math.Sqrt((TL44(0) - (TL42(0) - T2(0))) * (TL44(0) - (TL42(0) - T2(0))) + (TL44(1) - (TL42(1) - T2(1))) * (TL44(1) - (TL42(1) - T2(1))))
                                        ' Local length in the previous block, measured from its 35
                                        ' point TL38.
                                        blok2(34).value = Math.Sqrt((TL38(0) - (TL42(0) - TZv(0))) * (TL38(0) - (TL42(0) - TZv(0))) + (TL38(1) - (TL42(1) - TZv(1))) * (TL38(1) - (TL42(1) - TZv(1))))
                                    End If
                                End If
                                col3 = 0
                                TL38 = blokDyn(35).value
                                TL39 = blokDyn(37).value
                                TL45(0) = TL38(0) + T2(0)
                                TL45(1) = TL38(1) + T2(1)
                                TL45(2) = 0
                                TL46(0) = TL39(0) + T2(0)
                                TL46(1) = TL39(1) + T2(1)
                                TL46(2) = 0
                                ' TZv advances together with TL45/TL46.
                                TZv(0) = T2(0)
                                TZv(1) = T2(1)
                                TZv(2) = T2(2)

                            End If
                            Try
                                ' With CheckBox1, the CheckBox5/CheckBox4 pair picks label 5, 6 or
                                ' 4. With CheckBox3, the CheckBox4/CheckBox6 pair does. The three
                                ' tests never match together, and if none matches the earlier
                                ' label stays.
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True Or CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True Then
                                    blokDyn(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True Then
                                    blokDyn(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True And CheckBox4.Checked = True And CheckBox3.Checked = True Then
                                    blokDyn(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                                End If
                            Catch ex As Exception

                            End Try
                        End If

                        ' Both CheckBox1 and CheckBox3: three lines. The full TextBox4 and
                        ' TextBox5 values go to properties 24 and 26 without halving.
                        If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                            blokDyn(24).value = CDbl(TextBox4.Text)
                            blokDyn(26).value = CDbl(TextBox5.Text)
                            ' Same two-pair trim as in two-line mode, for pairs 17/19 and 21/23.
                            If col2 = 0 And n = 1 Then
                                TL4 = blokDyn(17).value
                                TL5 = blokDyn(19).value
                                TL15 = blokDyn(21).value
                                TL16 = blokDyn(23).value

                                TL12(0) = TL4(0) + T2(0)
                                TL12(1) = TL4(1) + T2(1)
                                TL12(2) = 0
                                TL13(0) = TL5(0) + T2(0)
                                TL13(1) = TL5(1) + T2(1)
                                TL13(2) = 0

                                TL33(0) = TL15(0) + T2(0)
                                TL33(1) = TL15(1) + T2(1)
                                TL12(2) = 0
                                TL34(0) = TL16(0) + T2(0)
                                TL34(1) = TL16(1) + T2(1)
                                TL13(2) = 0
                                ddd10 = (TL12(0) - TL13(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL10(0) - TL9(0))
                                ddd14 = (TL12(0) - TL9(0)) * (TL10(1) - TL9(1)) - (TL12(1) - TL9(1)) * (TL10(0) - TL9(0))
                                ddd16 = (TL12(0) - TL13(0)) * (TL12(1) - TL9(1)) - (TL12(1) - TL13(1)) * (TL12(0) - TL9(0))
                                Dim ddd7 As Object = (TL33(0) - TL34(0)) * (TL25(1) - TL24(1)) - (TL33(1) - TL34(1)) * (TL25(0) - TL24(0))
                                Dim ddd8 As Object = (TL33(0) - TL24(0)) * (TL25(1) - TL24(1)) - (TL33(1) - TL24(1)) * (TL25(0) - TL24(0))
                                Dim ddd9 As Object = (TL33(0) - TL34(0)) * (TL33(1) - TL24(1)) - (TL33(1) - TL34(1)) * (TL33(0) - TL24(0))
                                If ddd10 <> 0 Then
                                    ddd11 = ddd14 / ddd10
                                    ddd12 = ddd16 / ddd10
                                    TL11(0) = TL12(0) + (ddd11) * (TL13(0) - TL12(0))
                                    TL11(1) = TL12(1) + (ddd11) * (TL13(1) - TL12(1))
                                    blokDyn(18).value = Math.Sqrt((TL5(0) - (TL11(0) - T2(0))) * (TL5(0) - (TL11(0) - T2(0))) + (TL5(1) - (TL11(1) - T2(1))) * (TL5(1) - (TL11(1) - T2(1))))
                                    blok2(16).value = Math.Sqrt((TL1(0) - (TL11(0) - TOPOR(0))) * (TL1(0) - (TL11(0) - TOPOR(0))) + (TL1(1) - (TL11(1) - TOPOR(1))) * (TL1(1) - (TL11(1) - TOPOR(1))))
                                    Dim ddd17 As Object = ddd8 / ddd7
                                    Dim ddd18 As Object = ddd9 / ddd7
                                    TL29(0) = TL33(0) + (ddd17) * (TL34(0) - TL33(0))
                                    TL29(1) = TL33(1) + (ddd17) * (TL34(1) - TL33(1))
                                    blokDyn(22).value = Math.Sqrt((TL16(0) - (TL29(0) - T2(0))) * (TL16(0) - (TL29(0) - T2(0))) + (TL16(1) - (TL29(1) - T2(1))) * (TL16(1) - (TL29(1) - T2(1))))
                                    blok2(20).value = Math.Sqrt((TL17(0) - (TL29(0) - TOPOR(0))) * (TL17(0) - (TL29(0) - TOPOR(0))) + (TL17(1) - (TL29(1) - TOPOR(1))) * (TL17(1) - (TL29(1) - TOPOR(1))))
                                End If

                            End If
                            ' Rolls both pairs forward as the previous lines.
                            col2 = 0
                            TL1 = blokDyn(17).value
                            TL2 = blokDyn(19).value
                            TL9(0) = TL1(0) + T2(0)
                            TL9(1) = TL1(1) + T2(1)
                            TL9(2) = 0
                            TL10(0) = TL2(0) + T2(0)
                            TL10(1) = TL2(1) + T2(1)
                            TL10(2) = 0

                            TL17 = blokDyn(21).value
                            TL18 = blokDyn(23).value
                            TL24(0) = TL17(0) + T2(0)
                            TL24(1) = TL17(1) + T2(1)
                            TL24(2) = 0
                            TL25(0) = TL18(0) + T2(0)
                            TL25(1) = TL18(1) + T2(1)
                            TL25(2) = 0

                            ' In three-line mode CheckBox4 uses the DISTANCE/12 pair, matched
                            ' against TL31/TL32 with PEREM as the previous origin.
                            If CheckBox4.Checked = True Then
                                If Button2.Tag = "1" Then
                                    blokDyn(15).value = CShort(0)
                                Else
                                    blokDyn(15).value = CShort(1)
                                End If
                                blokDyn(13).value = CDbl(TextBox7.Text.Replace(".", ","))

                                ' Uses its own flag col4, which is only ever set at the start, so
                                ' here the trim depends on opora and n = 1 alone.
                                If col4 = 0 And n = 1 Then
                                    TL8 = blokDyn(DISTANCE).value
                                    TL7 = blokDyn(12).value
                                    TL14(0) = TL8(0) + T2(0)
                                    TL14(1) = TL8(1) + T2(1)
                                    TL14(2) = 0
                                    TL21(0) = TL7(0) + T2(0)
                                    TL21(1) = TL7(1) + T2(1)
                                    TL21(2) = 0
                                    ddd40 = (TL14(0) - TL21(0)) * (TL32(1) - TL31(1)) - (TL14(1) - TL21(1)) * (TL32(0) - TL31(0))
                                    ddd41 = (TL14(0) - TL31(0)) * (TL32(1) - TL31(1)) - (TL14(1) - TL31(1)) * (TL32(0) - TL31(0))
                                    ddd42 = (TL14(0) - TL21(0)) * (TL14(1) - TL31(1)) - (TL14(1) - TL21(1)) * (TL14(0) - TL31(0))
                                    If ddd40 <> 0 Then
                                        ddd43 = ddd41 / ddd40
                                        ddd44 = ddd42 / ddd40
                                        TL28(0) = TL14(0) + (ddd43) * (TL21(0) - TL14(0))
                                        TL28(1) = TL14(1) + (ddd43) * (TL21(1) - TL14(1))
                                        blokDyn(11).value = Math.Sqrt((TL7(0) - (TL28(0) - T2(0))) * (TL7(0) - (TL28(0) - T2(0))) + (TL7(1) - (TL28(1) - T2(1))) * (TL7(1) - (TL28(1) - T2(1))))
                                        ' Previous block length from its DISTANCE point TL19,
                                        ' taken relative to PEREM.
                                        blok2(9).value = Math.Sqrt((TL19(0) - (TL28(0) - PEREM(0))) * (TL19(0) - (TL28(0) - PEREM(0))) + (TL19(1) - (TL28(1) - PEREM(1))) * (TL19(1) - (TL28(1) - PEREM(1))))
                                    End If

                                End If
                                col2 = 0
                                TL19 = blokDyn(DISTANCE).value
                                TL20 = blokDyn(12).value
                                TL31(0) = TL19(0) + T2(0)
                                TL31(1) = TL19(1) + T2(1)
                                TL31(2) = 0
                                TL32(0) = TL20(0) + T2(0)
                                TL32(1) = TL20(1) + T2(1)
                                TL32(2) = 0
                                ' PEREM advances with TL31/TL32.
                                PEREM(0) = T2(0)
                                PEREM(1) = T2(1)
                                PEREM(2) = T2(2)
                            End If

                            ' CheckBox5 handles pair 29/31 exactly as in two-line mode, with TSv.
                            If CheckBox5.Checked = True Then
                                blokDyn(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                If Button1.Tag = "1" Then
                                    blokDyn(40).value = CShort(0)
                                Else
                                    blokDyn(40).value = CShort(1)
                                End If

                                ' Same 29/31 trim against TL36/TL37 as the two-line branch, run
                                ' only on the first segment.
                                If col5 = 0 And n = 1 Then
                                    TL22 = blokDyn(29).value
                                    TL23 = blokDyn(31).value
                                    TL40(0) = TL22(0) + T2(0)
                                    TL40(1) = TL22(1) + T2(1)
                                    TL40(2) = 0
                                    TL41(0) = TL23(0) + T2(0)
                                    TL41(1) = TL23(1) + T2(1)
                                    TL41(2) = 0
                                    ddd30 = (TL40(0) - TL41(0)) * (TL37(1) - TL36(1)) - (TL40(1) - TL41(1)) * (TL37(0) - TL36(0))
                                    ddd31 = (TL40(0) - TL36(0)) * (TL37(1) - TL36(1)) - (TL40(1) - TL36(1)) * (TL37(0) - TL36(0))
                                    ddd32 = (TL40(0) - TL41(0)) * (TL40(1) - TL36(1)) - (TL40(1) - TL41(1)) * (TL40(0) - TL36(0))
                                    If ddd30 <> 0 Then
                                        ddd33 = ddd31 / ddd30
                                        ddd34 = ddd32 / ddd30
                                        TL30(0) = TL40(0) + (ddd33) * (TL41(0) - TL40(0))
                                        TL30(1) = TL40(1) + (ddd33) * (TL41(1) - TL40(1))
                                        blokDyn(30).value = Math.Sqrt((TL23(0) - (TL30(0) - T2(0))) * (TL23(0) - (TL30(0) - T2(0))) + (TL23(1) - (TL30(1) - T2(1))) * (TL23(1) - (TL30(1) - T2(1))))
                                        blok2(28).value = Math.Sqrt((TL26(0) - (TL30(0) - TSv(0))) * (TL26(0) - (TL30(0) - TSv(0))) + (TL26(1) - (TL30(1) - TSv(1))) * (TL26(1) - (TL30(1) - TSv(1))))
                                    End If

                                End If
                                col5 = 0
                                TL26 = blokDyn(29).value
                                TL27 = blokDyn(31).value
                                TL36(0) = TL26(0) + T2(0)
                                TL36(1) = TL26(1) + T2(1)
                                TL36(2) = 0
                                TL37(0) = TL27(0) + T2(0)
                                TL37(1) = TL27(1) + T2(1)
                                TL37(2) = 0
                                TSv(0) = T2(0)
                                TSv(1) = T2(1)
                                TSv(2) = T2(2)
                            End If

                            ' CheckBox6 handles pair 35/37, with TZv.
                            If CheckBox6.Checked = True Then
                                If Button3.Tag = "1" Then
                                    blokDyn(41).value = CShort(0)
                                Else
                                    blokDyn(41).value = CShort(1)
                                End If
                                blokDyn(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                ' Same 35/37 trim against TL45/TL46 as the two-line branch, run
                                ' only on the first segment.
                                If col3 = 0 And n = 1 Then
                                    TL43 = blokDyn(35).value
                                    TL44 = blokDyn(37).value
                                    TL47(0) = TL43(0) + T2(0)
                                    TL47(1) = TL43(1) + T2(1)
                                    TL47(2) = 0
                                    TL48(0) = TL44(0) + T2(0)
                                    TL48(1) = TL44(1) + T2(1)
                                    TL48(2) = 0
                                    ddd20 = (TL47(0) - TL48(0)) * (TL46(1) - TL45(1)) - (TL47(1) - TL48(1)) * (TL46(0) - TL45(0))
                                    ddd21 = (TL47(0) - TL45(0)) * (TL46(1) - TL45(1)) - (TL47(1) - TL45(1)) * (TL46(0) - TL45(0))
                                    ddd22 = (TL47(0) - TL48(0)) * (TL47(1) - TL45(1)) - (TL47(1) - TL48(1)) * (TL47(0) - TL45(0))
                                    If ddd20 <> 0 Then
                                        ddd23 = ddd21 / ddd20
                                        ddd24 = ddd22 / ddd20
                                        TL42(0) = TL47(0) + (ddd23) * (TL48(0) - TL47(0))
                                        TL42(1) = TL47(1) + (ddd23) * (TL48(1) - TL47(1))
                                        blokDyn(36).value = Math.Sqrt((TL44(0) - (TL42(0) - T2(0))) * (TL44(0) - (TL42(0) - T2(0))) + (TL44(1) - (TL42(1) - T2(1))) * (TL44(1) - (TL42(1) - T2(1))))
                                        blok2(34).value = Math.Sqrt((TL38(0) - (TL42(0) - TZv(0))) * (TL38(0) - (TL42(0) - TZv(0))) + (TL38(1) - (TL42(1) - TZv(1))) * (TL38(1) - (TL42(1) - TZv(1))))
                                    End If

                                End If
                                col3 = 0
                                TL38 = blokDyn(35).value
                                TL39 = blokDyn(37).value
                                TL45(0) = TL38(0) + T2(0)
                                TL45(1) = TL38(1) + T2(1)
                                TL45(2) = 0
                                TL46(0) = TL39(0) + T2(0)
                                TL46(1) = TL39(1) + T2(1)
                                TL46(2) = 0
                                TZv(0) = T2(0)
                                TZv(1) = T2(1)
                                TZv(2) = T2(2)
                            End If

                            Try
                                ' The eight tests cover each combination of CheckBox5, CheckBox4
                                ' and CheckBox6 once, so exactly one label is written.
                                If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                    blokDyn(8).value = "7) 3 Линии"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                    blokDyn(8).value = "8) 3 Линии с ВОЛС"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                    blokDyn(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                    blokDyn(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                    blokDyn(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                    blokDyn(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                    blokDyn(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                    blokDyn(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' After trimming, half of TextBox25 is removed from each trimmed length.
                        ' Example: 2.5 with TextBox25 = "0.2" becomes 2.4. The same happens in
                        ' every mode, and a failure stops the remaining subtractions in order.
                        Try
                            If n = 1 Then
                                blokDyn(18).value = blokDyn(18).value - CDbl(TextBox25.Text) / 2
                                blokDyn(22).value = blokDyn(22).value - CDbl(TextBox25.Text) / 2
                                blokDyn(30).value = blokDyn(30).value - CDbl(TextBox25.Text) / 2
                                blokDyn(11).value = blokDyn(11).value - CDbl(TextBox25.Text) / 2
                                blokDyn(36).value = blokDyn(36).value - CDbl(TextBox25.Text) / 2
                                ' The previous block's lengths are reduced only when one was
                                ' given.
                                If opora <> "" Then
                                    blok2(16).value = blok2(16).value - CDbl(TextBox25.Text) / 2
                                    blok2(20).value = blok2(20).value - CDbl(TextBox25.Text) / 2
                                    blok2(28).value = blok2(28).value - CDbl(TextBox25.Text) / 2
                                    blok2(9).value = blok2(9).value - CDbl(TextBox25.Text) / 2
                                    blok2(34).value = blok2(34).value - CDbl(TextBox25.Text) / 2
                                End If

                            End If
                        Catch ex As Exception

                        End Try
                        ' The new block and its origin become the previous ones. This runs only if
                        ' no uncaught exception left the configuration Try above.
                        blok2 = blokDyn

                        TOPOR(0) = T2(0)
                        TOPOR(1) = T2(1)
                        TOPOR(2) = T2(2)
                    Catch ex As Exception

                    End Try
                    ' Gold and the UGOL field get the angle of the segment just drawn.
                    Gold = UGOL1
                    UGOL = Gold
                    ' PREDDL gets the length of the segment before this one in the same call, or 0
                    ' on the first.
                    PREDDL = sumDL
                    sumDL = ddd1
                    ' Applies the property changes, then shows the block hidden earlier.
                    T.Update()
                    Try

                        T.Visible = True
                    Catch ex As Exception

                    End Try
                    ' T2 moves to this segment's end. It is the start of the next interpolation
                    ' and, through ByRef, the point handed back to the caller.
                    T2(0) = masDL(0)
                    T2(1) = masDL(1)
                    T2(2) = masDL(2)

                    ' Copies the same end point into the TN field.
                    TN(0) = T2(0)
                    TN(1) = T2(1)
                    TN(2) = T2(2)
                    ' The shared counter is raised and mirrored into TextBox3M and TextBox3G.
                    ' Attribute 0 of the next block reads TextBox3M.
                    TextBox3.Text = CInt(TextBox3.Text) + 1
                    TextBox3M.Text = TextBox3.Text
                    TextBox3G.Text = TextBox3.Text
                    ' starBlock is replaced with each block in turn, so after the loop it holds
                    ' the last inserted one.
                    starBlock = T
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try
        ' Makes the last block visible even if an exception interrupted its iteration. When T is
        ' Nothing, the Catch absorbs the error.
        Try

            T.Visible = True
        Catch ex As Exception

        End Try
    End Sub

End Class
