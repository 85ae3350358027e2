' Writes one edited DataGridView1 row back to its block reference in the active drawing: the block
' is found by the handle in column 0, and its attributes and dynamic properties are then
' overwritten from the row's cells. Column 6 picks one of three independent branches: "Кабельная
' линия"/"Муфта", "Закрытый переход", or the three pipe types. A row matching none of them changes
' nothing and gets no Update. Each branch follows the same order: assign the layer, write the
' label texts, split column 17 on "^" into numbered dynamic properties, recompute widths from text
' extents where the branch does so, colour column 3, set tooltips, then call Block.Update. The
' local flag oshibka is shared by all steps of a call, and any failure blocks the "На трассе:"
' tooltips for that row.
Imports System.Data.SqlServerCe
Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' i is the grid row to save and is only read here. udal is incremented only when the row's
    ''' handle does not resolve, so across repeated calls it accumulates the count of rows whose
    ''' block could not be found.
    ''' </summary>
    Sub SOHRANENIEVSE(ByRef i As Integer, ByRef udal As Integer)
        Dim Block As Object
        Dim Attributes, DynamicProperties
        ' Starts False on every call and is set by any step that fails, with or without a message.
        ' Its only effect is to skip the tooltip block that marks the row's cells as matching the
        ' drawing.
        Dim oshibka As Boolean = False
        Try
            Try
                ' Column 0 must hold a handle string. When HandleToObject throws, the handle cell
                ' is painted black, udal is counted and the method returns before any attribute or
                ' layer is touched.
                Block = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
            Catch ex As Exception
                DataGridView1.Item(0, i).Style.BackColor = Color.Black
                udal = udal + 1
                Exit Sub
            End Try

            ' Attributes and DynamicProperties are used as positional arrays. Every index below
            ' assumes the fixed attribute and property order of the block definition behind each
            ' row type. A block with a different order gets values in other slots or throws, and
            ' an exception that escapes the inner Try blocks is swallowed silently by the
            ' outermost Catch.
            Attributes = Block.GetAttributes()
            DynamicProperties = Block.GetDynamicBlockProperties()
            ' The two values share the layer, label, column 17 and attribute 1/3/4 steps. The
            ' "Муфта" type additionally gets the fitting fields, the well switch and property 76.
            If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then

                ' Attribute 0 receives columns 2 and 3 joined with no separator. For example,
                ' "КЛ-" and "12" give "КЛ-12".
                Attributes(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                ' Assigning a layer that does not exist throws. The handler creates it with the
                ' color and lineweight of "Кабель_КЛ" and a Continuous linetype, then retries. If
                ' "Кабель_КЛ" is absent, no layer is made, the retry fails, a message is shown, and the
                ' block keeps its old layer.
                Try
                    Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    Try
                        ' Scans the layers by index for the template "Кабель_КЛ". Only the first
                        ' match is copied, and the loop stops right after creating the new layer
                        ' named by column 4.
                        Dim Layers = Activdoc.Layers
                        For j As Integer = 0 To Layers.count - 1
                            If Layers(j).Name = "Кабель_КЛ" Then
                                Dim Layer = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                Layer.TrueColor = Layers(j).truecolor
                                Layer.Linetype = "Continuous"
                                Layer.Lineweight = Layers(j).Lineweight
                                Exit For
                            End If
                        Next
                        Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                        oshibka = True
                        MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End Try
                ' For a cable line, attribute 5 gets col24#col18. For a fitting, attribute 20 gets
                ' col24^col25#col18. With col24 "A", col25 "B" and col18 "C", that is "A#C" and
                ' "A^B#C" respectively.
                If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Then
                    Attributes(5).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                Else
                    Attributes(20).TextString = DataGridView1.Rows(i).Cells(24).Value + "^" + DataGridView1.Rows(i).Cells(25).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                End If

                Try
                    ' Column 17 is a "^"-separated list. Field 0 is the layout name and the later
                    ' fields are its parameters. One-line layouts read up to field 7, the others
                    ' up to field 8. If a list is too short, an index error ends this Try after
                    ' property 8 and any earlier properties are already set, and a message tells it.
                    Dim Vsegop() = (DataGridView1.Rows(i).Cells(17).Value.ToString).Split("^")


                    ' Property 8 always receives field 0, even when it matches none of the layout
                    ' names below. In that case no further property is written and no error is
                    ' raised.
                    DynamicProperties(8).value = Vsegop(0)
                    ' Single-line layouts use only field 4 (property 13) and field 7 (flag
                    ' property 15).
                    If Vsegop(0) = "1) 1 Линия" Or Vsegop(0) = "2) 1 Линия с ВОЛС" Then
                        ' Every flag test here treats only the exact text "0" as off. Any other
                        ' text, including "1" or an empty field, stores Short 1.
                        If Vsegop(7) = "0" Then
                            DynamicProperties(15).value = CShort(0)
                        Else
                            DynamicProperties(15).value = CShort(1)
                        End If
                        ' Dots are turned into commas before CDbl, which parses with the current
                        ' culture. For example, "1.25" becomes "1,25", and that reads as 1.25
                        ' where the comma is the decimal separator. Fields 1 and 2 are converted
                        ' without this replacement.
                        DynamicProperties(13).value = CDbl(Vsegop(4).Replace(".", ","))
                    End If
                    ' Two-line layouts use fields 1, 2, 3, 5, 6 and 8 and skip fields 4 and 7, so
                    ' property 13 and flag 15 keep their previous block values.
                    If Vsegop(0) = "3) 2 Линии" Or Vsegop(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or Vsegop(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or Vsegop(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                        DynamicProperties(24).value = CDbl(Vsegop(1))
                        DynamicProperties(26).value = CDbl(Vsegop(2))
                        DynamicProperties(32).value = CDbl(Vsegop(3).Replace(".", ","))
                        DynamicProperties(38).value = CDbl(Vsegop(5).Replace(".", ","))
                        If Vsegop(6) = "0" Then
                            DynamicProperties(40).value = CShort(0)
                        Else
                            DynamicProperties(40).value = CShort(1)
                        End If
                        If Vsegop(8) = "0" Then
                            DynamicProperties(41).value = CShort(0)
                        Else
                            DynamicProperties(41).value = CShort(1)
                        End If

                    End If
                    ' Three-line layouts use every field from 1 to 8: the two-line set plus
                    ' property 13 from field 4 and flag 15 from field 7.
                    If Vsegop(0) = "7) 3 Линии" Or Vsegop(0) = "8) 3 Линии с ВОЛС" Or Vsegop(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or Vsegop(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or Vsegop(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or Vsegop(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or Vsegop(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or Vsegop(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                        DynamicProperties(24).value = CDbl(Vsegop(1))
                        DynamicProperties(26).value = CDbl(Vsegop(2))
                        DynamicProperties(32).value = CDbl(Vsegop(3).Replace(".", ","))

                        DynamicProperties(13).value = CDbl(Vsegop(4).Replace(".", ","))
                        DynamicProperties(38).value = CDbl(Vsegop(5).Replace(".", ","))

                        If Vsegop(6) = "0" Then
                            DynamicProperties(40).value = CShort(0)
                        Else
                            DynamicProperties(40).value = CShort(1)
                        End If
                        If Vsegop(7) = "0" Then
                            DynamicProperties(15).value = CShort(0)
                        Else
                            DynamicProperties(15).value = CShort(1)
                        End If
                        If Vsegop(8) = "0" Then
                            DynamicProperties(41).value = CShort(0)
                        Else
                            DynamicProperties(41).value = CShort(1)
                        End If
                    End If
                Catch ex As Exception
                    oshibka = True
                    MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try

                ' Attributes 1, 3 and 4 come from columns 9, 10 and 11 for both row types.
                ' Attribute 5 stays as written above unless the fitting branch replaces it.
                Attributes(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                Attributes(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                Attributes(4).TextString = DataGridView1.Rows(i).Cells(11).Value
                ' Only fittings reach this block. Here attribute 5 is overwritten with column 14,
                ' and column 15, compared with True, picks one of the two text values for property
                ' 58.
                If DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                    Attributes(5).TextString = DataGridView1.Rows(i).Cells(14).Value
                    If DataGridView1.Rows(i).Cells(15).Value = True Then
                        DynamicProperties(58).value = "С колодцем"
                    Else
                        DynamicProperties(58).value = "Без колодца"
                    End If
                    Try
                        ' Column 23 must split into at least twelve "^" fields, which go in order
                        ' to attributes 6 through 17. For example, "a^b^c" fills attributes 6, 7
                        ' and 8, then throws on Mufta(3). The flag is set, but no message is
                        ' shown.
                        Dim Mufta() = (DataGridView1.Rows(i).Cells(23).Value.ToString).Split("^")

                        Attributes(6).TextString = Mufta(0)
                        Attributes(7).TextString = Mufta(1)
                        Attributes(8).TextString = Mufta(2)
                        Attributes(9).TextString = Mufta(3)
                        Attributes(10).TextString = Mufta(4)
                        Attributes(11).TextString = Mufta(5)
                        Attributes(12).TextString = Mufta(6)
                        Attributes(13).TextString = Mufta(7)
                        Attributes(14).TextString = Mufta(8)
                        Attributes(15).TextString = Mufta(9)
                        Attributes(16).TextString = Mufta(10)
                        Attributes(17).TextString = Mufta(11)
                    Catch ex As Exception
                        oshibka = True
                    End Try
                    Try

                        ' Columns 12 and 13 are ";"-separated, and only their first elements are
                        ' compared.
                        Dim rr() = (DataGridView1.Item(12, i).Value.ToString).Split(";")
                        Dim xs() = (DataGridView1.Item(13, i).Value.ToString).Split(";")

                        ' Property 76 is 0 when column 13 is at least column 12, and 1 otherwise.
                        ' For example, "5;…" against "3;…" gives 0, equal values also give 0, and
                        ' "2" against "3" gives 1. Non-numeric text makes CDbl throw, which leaves
                        ' 76 unchanged and sets the flag.
                        If CDbl(xs(0)) >= CDbl(rr(0)) Then
                            DynamicProperties(76).value = CShort(0)
                        Else

                            DynamicProperties(76).value = CShort(1)
                        End If

                    Catch ex As Exception
                        oshibka = True
                    End Try
                End If
                Try
                    ' Moves the grid's current cell to column 3 of this row, then colours that
                    ' cell by type. Any failure, such as a cell that cannot become current, is
                    ' ignored and does not count as an error.
                    DataGridView1.CurrentCell = DataGridView1.Item(3, i)
                    If DataGridView1.Item(6, i).Value = "Муфта" Then
                        DataGridView1.Item(3, i).Style.BackColor = Color.Red
                        DataGridView1.Item(3, i).Style.ForeColor = Color.White
                    End If
                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Then
                        DataGridView1.Item(3, i).Style.BackColor = Color.FromArgb(255, 192, 192)

                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Runs only when every earlier step of this call succeeded. Each listed cell's
                    ' tooltip then quotes the value just written to the drawing, and columns 5 and
                    ' 7 get a fixed confirmation. After an error, the previous tooltips stay as
                    ' they were.
                    If Not oshibka Then
                    DataGridView1.Item(2, i).ToolTipText = "На трассе: " + DataGridView1.Item(2, i).Value
                    DataGridView1.Item(3, i).ToolTipText = "На трассе: " + DataGridView1.Item(3, i).Value
                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                    DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                    DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                    DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                    DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                    DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                    DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                    DataGridView1.Item(25, i).ToolTipText = "На трассе: " + DataGridView1.Item(25, i).Value
                    ' Column 15 is shown as text derived from the same True test used for property
                    ' 58, rather than from the raw cell value.
                    If DataGridView1.Item(15, i).Value = True Then
                        DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "C колодцем"
                    Else
                        DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "Без колодца"
                    End If

                    DataGridView1.Item(23, i).ToolTipText = "На трассе: " + DataGridView1.Item(23, i).Value
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Redraws the block with its new values. A failure here is ignored, and the
                    ' edits already assigned to the block are not rolled back.
                    Block.Update
                Catch ex As Exception

                End Try

            End If
            ' Closed-crossing blocks keep their layout name in property 13 and their label in
            ' attribute 7. A later step reads property 13 back to choose which text extents to
            ' measure.
            If DataGridView1.Rows(i).Cells(6).Value = "Закрытый переход" Then
                Attributes(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                Try
                    Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    Try
                        Dim Layers = Activdoc.Layers
                        For j As Integer = 0 To Layers.count - 1
                            If Layers(j).Name = "Кабель_КЛ" Then
                                Dim Layer = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                Layer.TrueColor = Layers(j).truecolor
                                Layer.Linetype = "Continuous"
                                Layer.Lineweight = Layers(j).Lineweight
                                Exit For
                            End If
                        Next
                        Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                        oshibka = True
                        MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End Try
                ' The label has the same col24#col18 form as the cable-line label, but goes to
                ' attribute 7.
                Attributes(7).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                Try
                    Dim Perehod() = (DataGridView1.Rows(i).Cells(17).Value.ToString).Split("^")


                    DynamicProperties(13).value = Perehod(0)
                    If Perehod(0) = "1) ГНБ 1 прокол" Or Perehod(0) = "4) ГШБ 1 прокол" Then
                        ' The divided values are the field number / 1000. For example, field 4
                        ' "2500" gives 2.5 in property 28. Fields 1 and 2 in the multi-bore
                        ' layouts are stored as given.
                        DynamicProperties(28).value = (CDbl(Perehod(4))) / 1000
                    End If
                    ' Two-bore layouts leave property 28 untouched. Three-bore layouts write 26,
                    ' 28 and 30, from fields 3, 4 and 5.
                    If Perehod(0) = "2) ГНБ 2 прокола" Or Perehod(0) = "5) ГШБ 2 прокола" Then
                        DynamicProperties(32).value = CDbl(Perehod(1))
                        DynamicProperties(34).value = CDbl(Perehod(2))
                        DynamicProperties(26).value = (CDbl(Perehod(3))) / 1000
                        DynamicProperties(30).value = (CDbl(Perehod(5))) / 1000
                    End If
                    If Perehod(0) = "3) ГНБ 3 прокола" Or Perehod(0) = "6) ГШБ 3 прокола" Then
                        DynamicProperties(32).value = CDbl(Perehod(1))
                        DynamicProperties(34).value = CDbl(Perehod(2))
                        DynamicProperties(26).value = (CDbl(Perehod(3))) / 1000
                        DynamicProperties(28).value = (CDbl(Perehod(4))) / 1000

                        DynamicProperties(30).value = (CDbl(Perehod(5))) / 1000
                    End If
                    Try
                        ' The blue colour sits inside the parsing Try, so a row whose column 17
                        ' failed to parse keeps its previous column 3 colours.
                        DataGridView1.Item(3, i).Style.BackColor = Color.Blue
                        DataGridView1.Item(3, i).Style.ForeColor = Color.White
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    oshibka = True
                    MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                Attributes(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                Attributes(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                Attributes(4).TextString = DataGridView1.Rows(i).Cells(11).Value
                Try
                    Dim Napravlenie As String = ""

                    ' The layout is read back from property 13 rather than from column 17, so a
                    ' failed parse falls back to the block's existing layout. For "7) Кривое ГНБ",
                    ' the column 14 text goes to attribute 5 with CRLF turned into the
                    ' multiline-text break "\P". Every other layout puts it unchanged into
                    ' attribute 6.
                    If DynamicProperties(13).value <> "7) Кривое ГНБ" Then
                        Attributes(6).TextString = DataGridView1.Rows(i).Cells(14).Value
                        Napravlenie = DataGridView1.Rows(i).Cells(14).Value
                    Else

                        Attributes(5).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace(vbCrLf, "\P")
                        Napravlenie = Attributes(5).TextString.ToString.Replace("\W0.8000;", "")

                        ' This keeps the text before the first "\P". A single-line value without
                        ' "\P" makes IndexOf return -1, so Substring throws, and that error is
                        ' ignored.
                        Napravlenie = Napravlenie.Substring(0, Napravlenie.IndexOf("\P"))

                    End If



                Catch ex As Exception

                End Try
                ' Property 14 is held at 0 while widths 60 and 62 are recomputed, then set back
                ' after the next Try, even if something in it throws. If reading it fails here, 0
                ' is what gets restored.
                Dim RasstoyanieObsh As Double = 0

                Try
                    RasstoyanieObsh = DynamicProperties(14).value
                    DynamicProperties(14).value = 0.0
                Catch ex As Exception

                End Try
                Try
                    ' RAZgnb from Кабель_основная is converted to Double and applied as the height
                    ' of attributes 5, 6, 8, 9 and 10. A conversion or assignment error stops the
                    ' remaining assignments silently.
                    Attributes(5).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                    Attributes(6).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                    Attributes(8).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                    Attributes(9).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                    Attributes(10).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                Catch ex As Exception

                End Try
                Try
                    If DynamicProperties(13).value = "1) ГНБ 1 прокол" Or DynamicProperties(13).value = "4) ГШБ 1 прокол" Then


                        ' Each P value is the absolute X distance between an attribute's insertion
                        ' point and its alignment point. This is computed after the new text and
                        ' height are set. The one-bore case compares attributes 6 and 8.
                        Dim P1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0))
                        Dim P2 As Double = Math.Abs(Attributes(8).InsertionPoint(0) - Attributes(8).TextAlignmentPoint(0))


                        ' Property 60 becomes twice the larger distance, and property 62 half of
                        ' that, so 62 equals the larger distance. For example, P1 3.2 and P2 4.1
                        ' give 60 = 8.2 and 62 = 4.1. Equal values take the Else path with the
                        ' same result.
                        If P1 > P2 Then
                            DynamicProperties(60).value = P1 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        Else
                            DynamicProperties(60).value = P2 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        End If

                    End If
                    ' The two-bore layouts compare attribute 6 with attribute 9 instead of 8.
                    If DynamicProperties(13).value = "2) ГНБ 2 прокола" Or DynamicProperties(13).value = "5) ГШБ 2 прокола" Then


                        Dim P1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0))
                        Dim P2 As Double = Math.Abs(Attributes(9).InsertionPoint(0) - Attributes(9).TextAlignmentPoint(0))


                        If P1 > P2 Then
                            DynamicProperties(60).value = P1 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        Else
                            DynamicProperties(60).value = P2 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        End If

                    End If
                    ' The three-bore layouts compare attribute 6 with attribute 10.
                    If DynamicProperties(13).value = "3) ГНБ 3 прокола" Or DynamicProperties(13).value = "6) ГШБ 3 прокола" Then


                        Dim P1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0))
                        Dim P2 As Double = Math.Abs(Attributes(10).InsertionPoint(0) - Attributes(10).TextAlignmentPoint(0))


                        If P1 > P2 Then
                            DynamicProperties(60).value = P1 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        Else
                            DynamicProperties(60).value = P2 * 2
                            DynamicProperties(62).value = DynamicProperties(60).value / 2

                        End If

                    End If


                    ' The curved layout measures attribute 6 alone, so 60 is twice its extent and
                    ' 62 equals that extent.
                    If DynamicProperties(13).value = "7) Кривое ГНБ" Then

                        Dim P1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0))


                        DynamicProperties(60).value = P1 * 2

                        DynamicProperties(62).value = DynamicProperties(60).value / 2


                    End If

                Catch ex As Exception

                End Try
                Try
                    DynamicProperties(14).value = RasstoyanieObsh
                Catch ex As Exception
                End Try
                Try
                    ' This is a shorter tooltip set than in the cable branch. Columns 15, 23 and
                    ' 25 are not refreshed for crossings.
                    If Not oshibka Then
                    DataGridView1.Item(2, i).ToolTipText = "На трассе: " + DataGridView1.Item(2, i).Value
                    DataGridView1.Item(3, i).ToolTipText = "На трассе: " + DataGridView1.Item(3, i).Value
                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                    DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                    DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                    DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                    DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                    DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                    DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                    End If
                Catch ex As Exception

                End Try

                Try
                    Block.Update
                Catch ex As Exception

                End Try
            End If

            ' Pipe-type blocks hold their layout name in property 5 and their label in attribute
            ' 6. They have no attribute 0 text.
            If DataGridView1.Rows(i).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(i).Cells(6).Value = "Труба под дорогой" Or DataGridView1.Rows(i).Cells(6).Value = "Труба с футляром" Then
                Try
                    Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    Try
                        Dim Layers = Activdoc.Layers
                        For j As Integer = 0 To Layers.count - 1
                            If Layers(j).Name = "Кабель_КЛ" Then
                                Dim Layer = Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                Layer.TrueColor = Layers(j).truecolor
                                Layer.Linetype = "Continuous"
                                Layer.Lineweight = Layers(j).Lineweight
                                Exit For
                            End If
                        Next
                        Block.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                        oshibka = True
                        MsgBox("Не удалось назначить слой: " & DataGridView1.Rows(i).Cells(4).Value, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End Try
                Attributes(6).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                Try
                    Dim Truba() = (DataGridView1.Rows(i).Cells(17).Value.ToString).Split("^")


                    DynamicProperties(5).value = Truba(0)
                    If Truba(0) = "1) На 1 ЛИНИЮ" Or Truba(0) = "6) Под дорогой 1 Линия" Then


                        ' For example, field 1 "500" gives 0.5 in both property 15 and property
                        ' 17.
                        DynamicProperties(15).value = (CDbl(Truba(1))) / 1000
                        DynamicProperties(17).value = (CDbl(Truba(1))) / 1000
                    End If
                    ' Property 17 is the sum of the first and second field values / 1000. For
                    ' example, "2) На 2 ЛИНИИ^500^300^200" gives 15 = 0.5, 17 = 0.8, 19 = 0.3 and
                    ' 21 = 0.2.
                    If Truba(0) = "2) На 2 ЛИНИИ" Or Truba(0) = "7) Под дорогой 2 Линии" Then

                        DynamicProperties(15).value = (CDbl(Truba(1))) / 1000
                        DynamicProperties(17).value = (CDbl(Truba(1))) / 1000 + (CDbl(Truba(2))) / 1000
                        DynamicProperties(19).value = (CDbl(Truba(2))) / 1000
                        DynamicProperties(21).value = (CDbl(Truba(3))) / 1000
                    End If
                    ' Here property 17 adds the third field instead of the second. With the same
                    ' numbers, 17 = 0.5 + 0.2 = 0.7.
                    If Truba(0) = "3) На 3 ЛИНИИ" Or Truba(0) = "8) Под дорогой 3 Линии" Then

                        DynamicProperties(15).value = (CDbl(Truba(1))) / 1000
                        DynamicProperties(17).value = (CDbl(Truba(1))) / 1000 + (CDbl(Truba(3))) / 1000

                        DynamicProperties(19).value = (CDbl(Truba(2))) / 1000
                        DynamicProperties(21).value = (CDbl(Truba(3))) / 1000
                    End If
                    ' This runs after the dimension properties are set. A road layout whose list
                    ' has fewer than six fields throws here, leaving the dimensions written but
                    ' attribute 4 unchanged.
                    If Truba(0) = "6) Под дорогой 1 Линия" Or Truba(0) = "7) Под дорогой 2 Линии" Or Truba(0) = "8) Под дорогой 3 Линии" Then
                        Attributes(4).TextString = Truba(5)
                    End If
                    ' The sleeve layout puts field 7 into attribute 1 and halves field 8 on top of
                    ' the /1000 scaling. For example, "710" gives 0.355 in properties 23 and 25.
                    If Truba(0) = "4) С футляром d710" Then
                        DynamicProperties(15).value = (CDbl(Truba(1))) / 1000
                        DynamicProperties(17).value = (CDbl(Truba(1))) / 1000
                        Attributes(1).TextString = Truba(7)

                        DynamicProperties(23).value = (CDbl(Truba(8))) / 2000
                        DynamicProperties(25).value = (CDbl(Truba(8))) / 2000
                    End If


                Catch ex As Exception
                    oshibka = True
                    MsgBox("Не все параметры элемента трассы записаны: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' Uses the same hold-at-zero-and-restore pattern as the crossing branch, but
                ' applied to property 13.
                Dim RasstoyanieObsh As Double = 0

                Try
                    RasstoyanieObsh = DynamicProperties(13).value
                    DynamicProperties(13).value = 0.0
                Catch ex As Exception

                End Try
                Try
                    ' "Ø" is replaced with "%%C", the AutoCAD text code that draws a diameter
                    ' sign, before the text is measured below.
                    Attributes(3).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace("Ø", "%%C")
                    Try
                        If DynamicProperties(5).value <> "4) С футляром d710" Then


                            Dim P3 As Double = Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0))
                            Dim P1 As Double = 0
                            ' The second extent is measured only when progIDstr is
                            ' "AutoCAD.Application". Otherwise P1 stays 0, and the width follows
                            ' attribute 3 alone.
                            If My.Forms.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                P1 = Math.Abs(Attributes(5).InsertionPoint(0) - Attributes(5).TextAlignmentPoint(0))
                            End If

                            ' Property 27 becomes twice the larger extent, and property 33 half of
                            ' it. For example, P3 2.0 and P1 0 give 27 = 4.0 and 33 = 2.0.
                            If P3 > P1 Then
                                DynamicProperties(27).value = P3 * 2
                                DynamicProperties(33).value = (DynamicProperties(27).value) / 2

                            Else
                                DynamicProperties(27).value = P1 * 2
                                DynamicProperties(33).value = (DynamicProperties(27).value) / 2

                            End If


                        Else
                            ' The sleeve layout measures attribute 7 instead of attribute 5 as the
                            ' second extent.
                            Dim P3 As Double = Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0))
                            Dim P1 As Double = 0
                            If My.Forms.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                P1 = Math.Abs(Attributes(7).InsertionPoint(0) - Attributes(7).TextAlignmentPoint(0))
                            End If

                            If P3 > P1 Then
                                DynamicProperties(27).value = P3 * 2
                                DynamicProperties(33).value = (DynamicProperties(27).value) / 2

                            Else
                                DynamicProperties(27).value = P1 * 2
                                DynamicProperties(33).value = (DynamicProperties(27).value) / 2

                            End If
                        End If

                    Catch ex As Exception

                    End Try
                    DynamicProperties(13).value = RasstoyanieObsh
                Catch ex As Exception

                End Try
                Try
                    ' Colouring is independent of parsing success, so every pipe-type row gets
                    ' these colours once the earlier steps have run.
                    DataGridView1.Item(3, i).Style.BackColor = Color.FromArgb(192, 255, 255)
                    DataGridView1.Item(3, i).Style.ForeColor = Color.White
                Catch ex As Exception

                End Try
                Try
                    ' Pipe-type rows refresh only columns 4, 5, 7, 14, 17, 18 and 24, because
                    ' columns 2, 3 and 9–11 are not written to these blocks.
                    If Not oshibka Then


                    DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                    DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"

                    DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                    DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                    DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                    DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                    End If
                Catch ex As Exception

                End Try
                Try


                    Block.Update
                Catch ex As Exception

                End Try

                ' This step is done only for pipe types and runs after Block.Update. It sends
                ' "_UPDATEFIELD (handent "…")" plus two carriage returns to the command line: the
                ' AutoLISP handent picks this block by its handle, and the extra return ends the
                ' selection so the block's field texts are re-evaluated. For example, handle 2A3F
                ' gives _UPDATEFIELD (handent "2A3F").
                Try
                    Dim objwsh
                    objwsh = Block
                    Dim scriptText As String = "_UPDATEFIELD "
                    Dim handentText As String = "(handent """ + objwsh.Handle + """" + ")"
                    scriptText = scriptText & handentText & vbCr
                    Activdoc.SendCommand(scriptText & vbCr)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
