' Refreshes one row of the cable editor's grid from the drawing. The handle kept in column 0 is
' resolved to a block reference, and that block's attributes and dynamic properties are copied
' into the row's cells, along with tooltips, a row colour and new entries for ComboBox2. Cable
' lines, couplings and closed crossings share one path that starts by splitting a label into
' prefix and number; pipes follow a separate path keyed on a property option. A row whose handle
' no longer resolves is painted black and counted in the second argument, which the caller sees
' because it is passed by reference. Errors in most steps are swallowed, so a missing attribute or
' property index leaves the affected cells with their earlier values.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both arguments are ByRef: i is only read here as the row index, while udal is incremented
    ''' once when the row's handle cannot be resolved, so a caller looping over rows accumulates the
    ''' count of lost objects. The progress bar is stepped once per call, before any check, so it
    ''' advances for failed rows too.
    ''' </summary>
    Sub OBNOVLENIEVSE(ByRef i As Integer, ByRef udal As Integer)
        Dim Text As String = ""
        Dim e As Integer = 0
        ' InsertionPoint and точка1 hold x, y and z; only x and y ever reach the grid, and z is
        ' set to zero.
        Dim InsertionPoint(2) As Double
        Dim точка1(2) As Double
        Try
            ' Declared without a type, so both are Object and every member access on them below is
            ' late bound; a misspelt member or wrong index fails only at run time and lands in one
            ' of the Catch blocks.
            Dim Object_из_Чертежа = Nothing
            Dim Object_из_Чертежа_копия = Nothing
            'Обновление таблицы
            ToolStripProgressBar1.PerformStep()
            e = i
            Try
                ' Column 0 holds the object's handle string. If it no longer resolves, for example
                ' because the object was erased, the cell is painted black, udal counts it and the
                ' jump to label 1 skips all remaining work for this row.
                Object_из_Чертежа = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
            Catch ex As Exception
                DataGridView1.Item(0, i).Style.BackColor = Color.Black
                udal += 1
                GoTo 1
            End Try
            'Массив атрибутов
            Dim Attributes = Object_из_Чертежа.GetAttributes
            'Массив динамических свойств
            Dim DynamicBlockProperties = Object_из_Чертежа.GetDynamicBlockProperties
            Dim insertionpoint_точка = Object_из_Чертежа.Insertionpoint
            ' The copy is the same object reference, not a clone. The name checks below read
            ' EffectiveName, so dynamic blocks are matched by their definition name.
            Object_из_Чертежа_копия = Object_из_Чертежа
            ' The three linear types share the label parsing and the colour step; pipes are
            ' handled after label 2, outside this If.
            If Object_из_Чертежа_копия.EffectiveName = "Кабельная линия" Or Object_из_Чертежа_копия.EffectiveName = "Муфта" Or Object_из_Чертежа_копия.EffectiveName = "ГНБ" Then
                Try
                    ' Attribute 0 holds the label that is split into columns 2 and 3.
                    Text = Attributes(0).TextString
                    ' The pattern matches runs of digits; the optional group only matches a
                    ' literal '[' followed by specific text, so for ordinary labels results(0) is
                    ' the first digit run, e.g. "АБ12-3" gives "12". A label with no digit at all
                    ' leaves results empty, results(0) throws, and the Catch below swallows it, so
                    ' only the colour step still runs for the row.
                    Dim pattern As String = "[0-9]+(\[0-9]+)?"
                    Dim tx = Text
                    Dim results = (
 From m In System.Text.RegularExpressions.Regex.Matches(tx, pattern)
 Let M2 = CType(m, System.Text.RegularExpressions.Match)
 Select M2.Groups(0).Value
).ToArray()
                    ' Every match holds at least one digit, so this test is true whenever a match
                    ' exists; the Else jump to label 2 skips the colour step.
                    If results(0) <> "" Then
                        ' The handle is written back from the resolved object, so column 0 holds
                        ' the exact handle string the drawing reports.
                        DataGridView1.Item(0, i).Value = Object_из_Чертежа.Handle

                        Try
                            ' Column 2 gets the text before the first digit run and column 3 gets
                            ' the rest. For example, "АБ12-3" gives "АБ" and "12-3", and
                            ' "А1А" gives "А" and "1А". If the text starts with a digit, column 2
                            ' is empty and column 3 holds the whole text.
                            DataGridView1.Item(2, i).Value = Text.Substring(0, Text.IndexOf(results(0)))
                            If DataGridView1.Item(2, i).Value <> "" Then
                                DataGridView1.Item(3, i).Value = Text.Substring(Text.IndexOf(results(0)))
                            Else
                                DataGridView1.Item(3, i).Value = Text
                            End If
                            ' Tooltips prefixed "На трассе:" carry the value as read from the
                            ' drawing at this refresh, next to the cell value itself.
                            DataGridView1.Item(2, i).ToolTipText = "На трассе: " + DataGridView1.Item(2, i).Value
                            DataGridView1.Item(3, i).ToolTipText = "На трассе: " + DataGridView1.Item(3, i).Value
                        Catch ex As Exception

                        End Try
                        DataGridView1.Item(4, i).Value = Object_из_Чертежа.Layer
                        DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                        ' Columns 5 and 7 only get a fixed "Соответствует!!!" tooltip here; their
                        ' values are not touched.
                        DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                        If Object_из_Чертежа_копия.EffectiveName = "Кабельная линия" Then
                            DataGridView1.Item(6, i).Value = Object_из_Чертежа_копия.EffectiveName
                            ' Property 3 is the same value that scales the end point below. Format
                            ' uses the current culture and any '.' is then turned into ',', so
                            ' 12.5 shows as "12,50" under either separator.
                            DataGridView1.Item(8, i).Value = Format(DynamicBlockProperties(3).value, "0.00").Replace(".", ",")
                            DataGridView1.Item(9, i).Value = Attributes(1).TextString
                            DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                            ' "Z" in attributes 3 and 4 is shown as an empty cell; any other text,
                            ' including an empty one, is copied as is.
                            If Attributes(3).TextString = "Z" Then
                                DataGridView1.Item(10, i).Value = ""
                            Else
                                DataGridView1.Item(10, i).Value = Attributes(3).TextString
                            End If
                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                            If Attributes(4).TextString = "Z" Then
                                DataGridView1.Item(11, i).Value = ""
                            Else
                                DataGridView1.Item(11, i).Value = Attributes(4).TextString
                            End If
                            DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                            InsertionPoint = Object_из_Чертежа.Insertionpoint
                            ' The end point is the insertion point moved by property 3 along the
                            ' angle in property 4, which Math.Cos and Math.Sin take in radians.
                            ' For example, insertion (10, 20), value 5 and angle 0 give (15, 20);
                            ' angle π/2 gives (10, 25).
                            InsertionPoint(2) = 0
                            точка1(0) = InsertionPoint(0) + (DynamicBlockProperties(3).value * Math.Cos(DynamicBlockProperties(4).value))
                            точка1(1) = InsertionPoint(1) + (DynamicBlockProperties(3).value * Math.Sin(DynamicBlockProperties(4).value))
                            точка1(2) = 0
                            ' Columns 12 and 13 hold "x; y" with four decimals in the current
                            ' culture; z is not written.
                            DataGridView1.Item(12, i).Value = Format(InsertionPoint(0), "0.0000") + "; " + Format(InsertionPoint(1), "0.0000")
                            DataGridView1.Item(13, i).Value = Format(точка1(0), "0.0000") + "; " + Format(точка1(1), "0.0000")
                            Try
                                Dim text_att As String = ""
                                ' Column 17 collects nine '^'-separated fields: the values of
                                ' properties 8, 24, 26, 32, 13 and 38, with '.' turned into ',' in
                                ' all but the first, then a "1" or "0" flag for each of properties
                                ' 40, 15 and 41 compared with 1. If any index is out of range, the
                                ' Catch leaves column 17 with its previous value.
                                text_att = CStr(DynamicBlockProperties(8).value) + "^" + CStr(DynamicBlockProperties(24).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(26).value).Replace(".", ",")
                                text_att += "^" + CStr(DynamicBlockProperties(32).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(13).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(38).value).Replace(".", ",")
                                If DynamicBlockProperties(40).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                If DynamicBlockProperties(15).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                If DynamicBlockProperties(41).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                DataGridView1.Item(17, i).Value = text_att
                            Catch ex As Exception

                            End Try
                            ' If any field of column 17 contains "15) Точка", the length in column
                            ' 8 is cleared.
                            If DataGridView1.Item(17, i).Value.ToString.Contains("15) Точка") Then
                                DataGridView1.Item(8, i).Value = ""
                            End If
                            DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                            Dim text_Подтип As String = ""
                            Dim text_Номер As String = ""
                            text_Подтип = Attributes(5).TextString
                            ' Attribute 5 is read as "number#subtype". Remove(0, IndexOf("#") + 1)
                            ' drops everything up to the first '#'; without a '#', IndexOf returns
                            ' -1, nothing is removed, and the whole text becomes the subtype while
                            ' the number stays empty. For example, "12#A*2^B*3" gives number "12"
                            ' and subtype "A*2^B*3".
                            text_Подтип = text_Подтип.Remove(0, text_Подтип.IndexOf("#") + 1)
                            If Attributes(5).TextString.ToString.Contains("#") Then
                                text_Номер = Attributes(5).TextString.Substring(0, Attributes(5).TextString.IndexOf("#"))
                            Else
                                text_Номер = ""
                            End If
                            DataGridView1.Item(18, i).Value = text_Подтип
                            DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                            DataGridView1.Item(24, i).Value = text_Номер
                            DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                            Try

                                ' Each '^'-separated item of the subtype adds its part before the
                                ' first '*' to ComboBox2, skipping names already listed, so
                                ' "A*2^B*3" adds "A" and "B". This code only adds items, so the
                                ' list grows across rows and refreshes.
                                If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                    Dim буфер As String = DataGridView1.Item(18, i).Value.ToString
                                    Dim mass() As String = буфер.Split("^")
                                    For n As Integer = 0 To mass.Length - 1
                                        Dim буфер2 As String = mass(n)
                                        Dim массив() As String = буфер2.Split("*")
                                        ' сравниваем строки
                                        If Not ComboBox2.Items.Contains(массив(0)) Then
                                            ComboBox2.Items.Add(массив(0))
                                        End If
                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                            ' Only cable-line rows get column 14 locked; this path writes no value
                            ' into it.
                            DataGridView1.Item(14, i).ReadOnly = True
                        End If
                        ' Coupling rows repeat the cable-line steps for columns 6 to 13 and 17
                        ' with the same property indices, then differ in the subtype source and in
                        ' the extra columns 14, 15, 23 and 25.
                        If Object_из_Чертежа_копия.EffectiveName = "Муфта" Then
                            DataGridView1.Item(6, i).Value = Object_из_Чертежа_копия.EffectiveName
                            DataGridView1.Item(8, i).Value = Format(DynamicBlockProperties(3).value, "0.00").Replace(".", ",")
                            DataGridView1.Item(9, i).Value = Attributes(1).TextString
                            DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                            If Attributes(3).TextString = "Z" Then
                                DataGridView1.Item(10, i).Value = ""
                            Else
                                DataGridView1.Item(10, i).Value = Attributes(3).TextString
                            End If
                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                            If Attributes(4).TextString = "Z" Then
                                DataGridView1.Item(11, i).Value = ""
                            Else
                                DataGridView1.Item(11, i).Value = Attributes(4).TextString
                            End If
                            DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                            InsertionPoint = Object_из_Чертежа.Insertionpoint
                            InsertionPoint(2) = 0
                            точка1(0) = InsertionPoint(0) + (DynamicBlockProperties(3).value * Math.Cos(DynamicBlockProperties(4).value))
                            точка1(1) = InsertionPoint(1) + (DynamicBlockProperties(3).value * Math.Sin(DynamicBlockProperties(4).value))
                            точка1(2) = 0
                            DataGridView1.Item(12, i).Value = Format(InsertionPoint(0), "0.0000") + "; " + Format(InsertionPoint(1), "0.0000")
                            DataGridView1.Item(13, i).Value = Format(точка1(0), "0.0000") + "; " + Format(точка1(1), "0.0000")
                            Try
                                Dim text_att As String = ""
                                text_att = CStr(DynamicBlockProperties(8).value) + "^" + CStr(DynamicBlockProperties(24).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(26).value).Replace(".", ",")
                                text_att += "^" + CStr(DynamicBlockProperties(32).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(13).value).Replace(".", ",") + "^" + CStr(DynamicBlockProperties(38).value).Replace(".", ",")
                                If DynamicBlockProperties(40).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                If DynamicBlockProperties(15).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                If DynamicBlockProperties(41).value = 1 Then
                                    text_att += "^1"
                                Else
                                    text_att += "^0"
                                End If
                                DataGridView1.Item(17, i).Value = text_att
                            Catch ex As Exception

                            End Try
                            ' Same "15) Точка" check as for cable lines, clearing the coupling's
                            ' length.
                            If DataGridView1.Item(17, i).Value.ToString.Contains("15) Точка") Then
                                DataGridView1.Item(8, i).Value = ""
                            End If
                            DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                            Try
                                Dim text_att As String = ""
                                Dim text_Подтип As String = ""
                                Dim text_Номер As String = ""
                                ' Attribute 20 is read as "number^extra#subtype". For example,
                                ' "5^7#X*1" gives column 24 = "5", column 25 = "7" and column 18 =
                                ' "X*1". If the part before "#" has no "^", column 25 is left
                                ' empty.
                                text_att = Attributes(20).TextString
                                text_att = text_att.Remove(0, text_att.IndexOf("#") + 1)
                                If Attributes(20).TextString.ToString.Contains("#") Then
                                    text_Номер = Attributes(20).TextString.Substring(0, Attributes(20).TextString.IndexOf("#"))
                                Else
                                    text_Номер = ""
                                End If
                                ' Split always returns at least one element, so M(0) exists even
                                ' when the number part is empty.
                                Dim M() As String = text_Номер.Split("^")
                                text_Номер = M(0)
                                Dim part2_text_att As String = If(M.Length > 1, M(1), "")
                                DataGridView1.Item(18, i).Value = text_att
                                DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                                DataGridView1.Item(24, i).Value = text_Номер
                                DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                                DataGridView1.Item(25, i).Value = part2_text_att
                                DataGridView1.Item(25, i).ToolTipText = "На трассе: " + DataGridView1.Item(25, i).Value
                            Catch ex As Exception

                            End Try
                            Try

                                ' Same ComboBox2 fill as for cable lines, fed here from the
                                ' subtype taken from attribute 20.
                                If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                    Dim буфер As String = DataGridView1.Item(18, i).Value.ToString
                                    Dim mass() As String = буфер.Split("^")
                                    For n As Integer = 0 To mass.Length - 1
                                        Dim буфер2 As String = mass(n)
                                        Dim массив() As String = буфер2.Split("*")
                                        ' сравниваем строки
                                        If Not ComboBox2.Items.Contains(массив(0)) Then
                                            ComboBox2.Items.Add(массив(0))
                                        End If
                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                            ' Column 14 takes attribute 5 unchanged. Column 23 joins the twelve
                            ' attributes 6 to 17 with '^'; a missing one throws to the Catch that
                            ' ends this block, which skips column 15 and the remaining tooltips,
                            ' but the colour step still runs.
                            DataGridView1.Item(14, i).Value = Attributes(5).TextString
                            DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                            DataGridView1.Item(23, i).Value = Attributes(6).TextString + "^" + Attributes(7).TextString + "^" + Attributes(8).TextString + "^" + Attributes(9).TextString + "^" + Attributes(10).TextString + "^" + Attributes(11).TextString + "^" + Attributes(12).TextString + "^" + Attributes(13).TextString + "^" + Attributes(14).TextString + "^" + Attributes(15).TextString + "^" + Attributes(16).TextString + "^" + Attributes(17).TextString
                            ' Column 15 is a boolean cell that is True only when property 58
                            ' equals "С колодцем" exactly; the tooltip is then chosen from that
                            ' stored value.
                            If DynamicBlockProperties(58).value = "С колодцем" Then
                                DataGridView1.Item(15, i).Value = True
                            Else
                                DataGridView1.Item(15, i).Value = False
                            End If
                            If DataGridView1.Item(15, i).Value = True Then
                                DataGridView1.Item(15, i).ToolTipText = "На трассе: C колодцем"
                            Else
                                DataGridView1.Item(15, i).ToolTipText = "На трассе: Без колодца"
                            End If
                            DataGridView1.Item(23, i).ToolTipText = "На трассе: " + DataGridView1.Item(23, i).Value
                        End If
                        ' Closed crossings are labelled "Закрытый переход" in column 6, which the
                        ' colour step keys on. Their length and angle come from properties 4 and
                        ' 5, one index later than for cables.
                        If Object_из_Чертежа_копия.EffectiveName = "ГНБ" Then
                            DataGridView1.Item(6, i).Value = "Закрытый переход"
                            DataGridView1.Item(8, i).Value = Format(DynamicBlockProperties(4).value, "0.00").Replace(".", ",")
                            DataGridView1.Item(9, i).Value = Attributes(1).TextString
                            DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value
                            If Attributes(3).TextString = "Z" Then
                                DataGridView1.Item(10, i).Value = ""
                            Else
                                DataGridView1.Item(10, i).Value = Attributes(3).TextString
                            End If
                            DataGridView1.Item(10, i).ToolTipText = "На трассе: " + DataGridView1.Item(10, i).Value
                            If Attributes(4).TextString = "Z" Then
                                DataGridView1.Item(11, i).Value = ""
                            Else
                                DataGridView1.Item(11, i).Value = Attributes(4).TextString
                            End If
                            DataGridView1.Item(11, i).ToolTipText = "На трассе: " + DataGridView1.Item(11, i).Value
                            InsertionPoint = Object_из_Чертежа.Insertionpoint
                            InsertionPoint(2) = 0
                            точка1(0) = InsertionPoint(0) + (DynamicBlockProperties(4).value * Math.Cos(DynamicBlockProperties(5).value))
                            точка1(1) = InsertionPoint(1) + (DynamicBlockProperties(4).value * Math.Sin(DynamicBlockProperties(5).value))
                            точка1(2) = 0
                            DataGridView1.Item(12, i).Value = Format(InsertionPoint(0), "0.0000") + "; " + Format(InsertionPoint(1), "0.0000")
                            DataGridView1.Item(13, i).Value = Format(точка1(0), "0.0000") + "; " + Format(точка1(1), "0.0000")
                            Try
                                Dim text_att As String = ""
                                ' Column 17 here holds six fields: properties 13, 32 and 34 as
                                ' text, then properties 26, 28 and 30 times 1000 and rounded to
                                ' whole numbers, e.g. 0.3 becomes "300". Math.Round rounds halves
                                ' to the even number, so a product of exactly 2.5 becomes 2. No
                                ' '.' to ',' replacement and no "15) Точка" check are applied on
                                ' this path.
                                text_att = CStr(DynamicBlockProperties(13).value) + "^" + CStr(DynamicBlockProperties(32).value) + "^" + CStr(DynamicBlockProperties(34).value)
                                text_att += "^" + CStr(Math.Round(DynamicBlockProperties(26).value * 1000)) + "^" + CStr(Math.Round(DynamicBlockProperties(28).value * 1000)) + "^" + CStr(Math.Round(DynamicBlockProperties(30).value * 1000))
                                DataGridView1.Item(17, i).Value = text_att
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                            Dim text_Подтип As String = ""
                            Dim text_Номер As String = ""
                            ' Same "number#subtype" split as for cable lines, read from attribute
                            ' 7.
                            text_Подтип = Attributes(7).TextString
                            text_Подтип = text_Подтип.Remove(0, text_Подтип.IndexOf("#") + 1)
                            If Attributes(7).TextString.ToString.Contains("#") Then
                                text_Номер = Attributes(7).TextString.Substring(0, Attributes(7).TextString.IndexOf("#"))
                            Else
                                text_Номер = ""
                            End If
                            DataGridView1.Item(18, i).Value = text_Подтип
                            DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                            DataGridView1.Item(24, i).Value = text_Номер
                            DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value
                            Try

                                If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                    Dim буфер As String = DataGridView1.Item(18, i).Value.ToString
                                    Dim mass() As String = буфер.Split("^")
                                    For n As Integer = 0 To mass.Length - 1
                                        Dim буфер2 As String = mass(n)
                                        Dim массив() As String = буфер2.Split("*")
                                        ' сравниваем строки
                                        If Not ComboBox2.Items.Contains(массив(0)) Then
                                            ComboBox2.Items.Add(массив(0))
                                        End If
                                    Next

                                End If
                            Catch ex As Exception

                            End Try

                            ' For the "7) Кривое ГНБ" option, the text comes from attribute 5 with
                            ' the "\W0.8000;" code removed and each "\P" replaced by a line break;
                            ' other crossings use attribute 6 unchanged.
                            If DynamicBlockProperties(13).value = "7) Кривое ГНБ" Then
                                DataGridView1.Item(14, i).Value = Attributes(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbNewLine)
                            Else
                                DataGridView1.Item(14, i).Value = Attributes(6).TextString
                            End If
                            DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                        End If
                    Else
                        GoTo 2
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Colouring keys on column 6, so it also runs when a later step in the Try
                    ' above failed after column 6 was set. If a failure came sooner, it uses
                    ' whatever column 6 held from a previous refresh.
                    If DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                        ' Every cell of the row is restyled; the loop variable is Object, so Style
                        ' is reached late bound.
                        For Each ячейка As Object In DataGridView1.Rows(i).Cells
                            ячейка.Style.BackColor = Color.Blue
                            ячейка.Style.ForeColor = Color.White
                        Next
                    End If
                    If DataGridView1.Item(6, i).Value = "Муфта" Then
                        For Each ячейка As Object In DataGridView1.Rows(i).Cells
                            ячейка.Style.BackColor = Color.Red
                            ячейка.Style.ForeColor = Color.White
                        Next
                    End If
                    ' Cable lines change only the background and keep the default text colour.
                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Then
                        For Each ячейка As Object In DataGridView1.Rows(i).Cells
                            ячейка.Style.BackColor = Color.FromArgb(255, 192, 192)
                        Next
                    End If
                Catch ex As Exception

                End Try

2:
            End If


            ' Pipes are checked independently of the If above. Outside the small Try blocks in
            ' this section, an exception reaches the outer Catch and leaves the rest of the row
            ' unfilled.
            If Object_из_Чертежа_копия.EffectiveName = "Труба" Then
                InsertionPoint = Object_из_Чертежа_копия.Insertionpoint

                DataGridView1.Item(4, i).Value = Object_из_Чертежа.Layer
                ' Column 6 is set from the option in property 5; an option outside the seven
                ' listed leaves column 6 with its previous value.
                If DynamicBlockProperties(5).value = "1) На 1 ЛИНИЮ" Or DynamicBlockProperties(5).value = "2) На 2 ЛИНИИ" Or DynamicBlockProperties(5).value = "3) На 3 ЛИНИИ" Then
                    DataGridView1.Item(6, i).Value = "Трубный блок"
                End If
                If DynamicBlockProperties(5).value = "6) Под дорогой 1 Линия" Or DynamicBlockProperties(5).value = "7) Под дорогой 2 Линии" Or DynamicBlockProperties(5).value = "8) Под дорогой 3 Линии" Then
                    DataGridView1.Item(6, i).Value = "Труба под дорогой"
                End If
                If DynamicBlockProperties(5).value = "4) С футляром d710" Then
                    DataGridView1.Item(6, i).Value = "Труба с футляром"
                End If


                ' The "%%C" diameter code in attribute 3 is shown as "Ø".
                DataGridView1.Item(14, i).Value = Attributes(3).TextString.ToString.Replace("%%C", "Ø")
                ' Pipes use property 0 as the distance and property 1 as the angle for the end
                ' point, and they take column 9 from attribute 0 rather than attribute 1.
                DataGridView1.Item(8, i).Value = Format(DynamicBlockProperties(0).value, "0.00").Replace(".", ",")
                DataGridView1.Item(9, i).Value = Attributes(0).TextString
                DataGridView1.Item(9, i).ToolTipText = "На трассе: " + DataGridView1.Item(9, i).Value

                InsertionPoint(2) = 0
                точка1(0) = InsertionPoint(0) + (DynamicBlockProperties(0).value * Math.Cos(DynamicBlockProperties(1).value))
                точка1(1) = InsertionPoint(1) + (DynamicBlockProperties(0).value * Math.Sin(DynamicBlockProperties(1).value))
                точка1(2) = 0
                DataGridView1.Item(12, i).Value = Format(InsertionPoint(0), "0.0000") + "; " + Format(InsertionPoint(1), "0.0000")
                DataGridView1.Item(13, i).Value = Format(точка1(0), "0.0000") + "; " + Format(точка1(1), "0.0000")
                Dim text_Подтип As String = ""
                Dim text_Номер As String = ""
                text_Подтип = Attributes(6).TextString
                ' Same "number#subtype" split as above, read from attribute 6; without a '#', the
                ' whole text becomes the subtype.
                text_Подтип = text_Подтип.Remove(0, text_Подтип.IndexOf("#") + 1)
                If Attributes(6).TextString.Contains("#") = True Then
                    text_Номер = Attributes(6).TextString.Substring(0, Attributes(6).TextString.IndexOf("#"))
                Else
                    text_Номер = ""
                End If

                DataGridView1.Item(18, i).Value = text_Подтип
                DataGridView1.Item(18, i).ToolTipText = "На трассе: " + DataGridView1.Item(18, i).Value
                DataGridView1.Item(24, i).Value = text_Номер
                DataGridView1.Item(24, i).ToolTipText = "На трассе: " + DataGridView1.Item(24, i).Value

                Try

                    If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                        Dim буфер As String = DataGridView1.Item(18, i).Value.ToString
                        Dim mass() As String = буфер.Split("^")
                        For n As Integer = 0 To mass.Length - 1
                            Dim буфер2 As String = mass(n)
                            Dim массив() As String = буфер2.Split("*")
                            ' сравниваем строки
                            If Not ComboBox2.Items.Contains(массив(0)) Then
                                ComboBox2.Items.Add(массив(0))
                            End If
                        Next

                    End If
                Catch ex As Exception

                End Try
                Try
                    Dim text_att As String = ""
                    ' Column 17 for pipes holds nine fields: the property 5 option; properties 15,
                    ' 19 and 21 times 1000, rounded; property 29 with two decimals; attribute 4;
                    ' property 6 with two decimals; attribute 1; and the rounded sum of properties
                    ' 23 and 25 times 1000, e.g. 0.2 and 0.15 give "350".
                    text_att = CStr(DynamicBlockProperties(5).value) + "^" + CStr(Math.Round(DynamicBlockProperties(15).value * 1000)) + "^" + CStr(Math.Round(DynamicBlockProperties(19).value * 1000)) + "^" + CStr(Math.Round(DynamicBlockProperties(21).value * 1000))
                    text_att += "^" + Format(DynamicBlockProperties(29).value, "0.00").Replace(".", ",") + "^" + Attributes(4).TextString
                    text_att += "^" + Format(DynamicBlockProperties(6).value, "0.00").Replace(".", ",") + "^" + Attributes(1).TextString + "^" + CStr(Math.Round((DynamicBlockProperties(23).value + DynamicBlockProperties(25).value) * 1000))
                    DataGridView1.Item(17, i).Value = text_att
                Catch ex As Exception

                End Try
                ' These tooltips are set after the column 17 Try, so when that Try fails they show
                ' column 17's previous text.
                DataGridView1.Item(4, i).ToolTipText = "На трассе: " + DataGridView1.Item(4, i).Value
                DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                DataGridView1.Item(14, i).ToolTipText = "На трассе: " + DataGridView1.Item(14, i).Value
                DataGridView1.Item(17, i).ToolTipText = "На трассе: " + DataGridView1.Item(17, i).Value
                Try
                    ' Pipe rows get a light cyan background; the white text set on columns 2 and 3
                    ' applies to cells this path does not fill.
                    For Each ячейка As Object In DataGridView1.Rows(i).Cells
                        ячейка.Style.BackColor = Color.FromArgb(192, 255, 255)
                    Next
                    DataGridView1.Item(2, i).Style.ForeColor = Color.White
                    DataGridView1.Item(3, i).Style.ForeColor = Color.White
                Catch ex As Exception

                End Try
            End If
1:
        Catch ex As Exception

        End Try
    End Sub
End Class
