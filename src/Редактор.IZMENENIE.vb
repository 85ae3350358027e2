' Compares one grid row, which describes a block in the active AutoCAD document, against the
' block's current attributes, dynamic properties, position, layer and group, and marks the row
' when they differ. IZMENENIE finds the block by the handle stored in column 0 and splits the
' first paragraph of attribute 1 into a name and a number. It then walks the grid columns in a
' fixed nested order, rewriting each checked column's tooltip to show the drawing value, and the
' first mismatch stops further checks. The verdict is kept in izm and applied at the Okraska
' label, which colours column 3 of the row. Every failure is swallowed, so a caller sees only
' tooltip and colour changes.
Imports System.Data.SqlClient
Imports System.Text
Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json


Partial Public Class Редактор
    Inherits Form

    ''' <summary>
    ''' i is the grid row index; it is untyped, so every use of it is late-bound. The method only
    ''' reads the drawing and writes tooltips and back colours; it never changes a grid cell's
    ''' value.
    ''' </summary>
    Sub IZMENENIE(ByRef i)
        Try
            Dim block As Object = Nothing
            Dim Att, Props
            Dim slova As String = ""
            Dim nzmlayer As String = ""
            ' XY receives the block's insertion point and XY1 the computed end point. Each has
            ' three elements, indexed 0 to 2.
            Dim XY(2), XY1(2) As Double
            ' izm is the change flag. The value 1 means some mismatch was found or the block is
            ' gone, and the Okraska label reads it.
            Dim izm As Integer = 0
            If Activdoc.Active = True Then
                Try
                    ' Only rows that are both ticked in checkbox column 1 and visible are checked.
                    ' Other rows keep their tooltips and colour.
                    If CBool(DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible) Then
                        Try
                            'проверка на работу автокада
                            Try
                                ' While AutoCAD is busy, the row is skipped entirely and its
                                ' colour stays as it was. If the state query itself fails,
                                ' checking goes on.
                                If AcadApp.GetAcadState.IsQuiescent = False Then Exit Sub
                            Catch ex As Exception

                            End Try
                            Try
                                ' A handle that no longer resolves means the block has left the
                                ' drawing. The row is flagged as changed, column 3 gets the
                                ' deleted tooltip, and all attribute checks are skipped.
                                block = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                            Catch ex As Exception
                                izm = 1
                                If DataGridView1(3, i).ToolTipText <> "УДАЛЕН!!!" Then
                                    DataGridView1(3, i).ToolTipText = "УДАЛЕН!!!"
                                End If
                                GoTo Okraska
                            End Try
                            ' Attributes and dynamic properties are read by position. The code
                            ' relies on the block having attributes 0 to 8 and properties at 0, 1,
                            ' 13 and 15. A missing index outside the inner Try at the column 14
                            ' and 15 checks ends the row's check without recolouring.
                            Att = block.GetAttributes
                            Props = block.GetDynamicBlockProperties
                            slova = Att(1).TextString

                            slova = slova.Remove(slova.IndexOf("\P"), slova.Length - slova.IndexOf("\P"))
                            ' Strips the "{\L" code, and the next line removes every "}", so "{\LK
                            ' 12}" becomes "K 12".
                            slova = slova.Replace("{\L", "")
                            slova = slova.Replace("}", "")
                            Dim str As String = slova
                            ' Extracts each integer or decimal number in order, as strings: "K 12"
                            ' gives ["12"], and "T1 45" gives ["1", "45"].
                            Dim matches = System.Text.RegularExpressions.Regex.Matches(str, "[0-9]+(\.[0-9]+)?").Cast(Of Object).[Select](Function(M) CType(M, System.Text.RegularExpressions.Match)).[Select](Function(M) M.Groups(0).Value)

                            Dim res = matches.ToArray()
                            Try


                                nzmlayer = ""
                                ' Searches the groups for the first one whose members include the
                                ' block, comparing handles, and leaves its name in nzmlayer, or
                                ' empty if there is none. Exit For leaves only the inner loop, so
                                ' the test below ends the outer one. Any error during the scan is
                                ' ignored, and whatever was found so far is kept.
                                For j = 0 To Activdoc.Groups.Count - 1
                                    For jj = 0 To Activdoc.Groups.Item(j).Count - 1
                                        If Activdoc.Groups.Item(j).Item(jj).Handle = block.Handle Then
                                            nzmlayer = Activdoc.Groups.Item(j).Name
                                            Exit For
                                        End If
                                    Next
                                    If nzmlayer <> "" Then
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' From here on, a row counts as unchanged unless some comparison below
                            ' sets the flag.
                            izm = 0
                            ' With exactly one number, the name is slova with every occurrence of
                            ' that number removed: "K 12" gives "K ", which must equal column 2.
                            If res.Length = 1 Then

                                If DataGridView1(2, i).Value <> slova.Replace(res(0), "") Then
                                    izm = 1
                                    If DataGridView1(2, i).ToolTipText <> "На трассе: " & slova.Replace(res(0), "") Then DataGridView1(2, i).ToolTipText = "На трассе: " & slova.Replace(res(0), "")
                                    GoTo Okraska
                                Else
                                    If DataGridView1(2, i).ToolTipText <> "На трассе: " & slova.Replace(res(0), "") Then DataGridView1(2, i).ToolTipText = "На трассе: " & slova.Replace(res(0), "")
                                End If
                            Else
                                ' With two or more numbers, the second one is taken to end the
                                ' text and is cut off by its length: "T1 45" has length 5, minus 2
                                ' for "45", leaving "T1 ". With no numbers at all, res(1) throws
                                ' and the row ends without recolouring.
                                If DataGridView1(2, i).Value <> slova.Substring(0, slova.Length - res(1).Length) Then
                                    izm = 1
                                    If DataGridView1(2, i).ToolTipText <> "На трассе: " & slova.Substring(0, slova.Length - res(1).Length) Then DataGridView1(2, i).ToolTipText = "На трассе: " & slova.Substring(0, slova.Length - res(1).Length)
                                    GoTo Okraska
                                Else
                                    If DataGridView1(2, i).ToolTipText <> "На трассе: " & slova.Substring(0, slova.Length - res(1).Length) Then DataGridView1(2, i).ToolTipText = "На трассе: " & slova.Substring(0, slova.Length - res(1).Length)
                                End If
                            End If
                            ' Column 3 is compared with the integer value of the same number
                            ' chosen above: res(0) when there is one number, otherwise res(1). A
                            ' third or later number plays no part.
                            If res.Length = 1 Then
                                If DataGridView1(3, i).Value <> CInt(res(0)) Then
                                    izm = 1
                                    If DataGridView1(3, i).ToolTipText <> "На трассе: " & res(0) Then DataGridView1(3, i).ToolTipText = "На трассе: " & res(0)
                                    GoTo Okraska
                                Else
                                    If DataGridView1(3, i).ToolTipText <> "На трассе: " & res(0) Then DataGridView1(3, i).ToolTipText = "На трассе: " & res(0)
                                End If
                            Else
                                If DataGridView1(3, i).Value <> CInt(res(1)) Then
                                    izm = 1
                                    If DataGridView1(3, i).ToolTipText <> "На трассе: " & res(1) Then DataGridView1(3, i).ToolTipText = "На трассе: " & res(1)
                                    GoTo Okraska
                                Else
                                    If DataGridView1(3, i).ToolTipText <> "На трассе: " & res(1) Then DataGridView1(3, i).ToolTipText = "На трассе: " & res(1)
                                End If
                            End If

                            ' From here on the checks are nested, so each column is compared only
                            ' if the previous one matched, and a mismatch leaves later tooltips as
                            ' they were. Unlike columns 2 and 3, there is no GoTo here; control
                            ' falls through the End Ifs to Okraska.
                            If DataGridView1(4, i).Value <> Att(4).TextString Then
                                izm = 1
                                If DataGridView1(4, i).ToolTipText <> "На трассе: " + Att(4).TextString Then DataGridView1(4, i).ToolTipText = "На трассе: " + Att(4).TextString
                            Else
                                If DataGridView1(4, i).ToolTipText <> "На трассе: " + Att(4).TextString Then DataGridView1(4, i).ToolTipText = "На трассе: " + Att(4).TextString
                                'можно проверить в другом АС ну и по нашим шаблонам по слоям,
                                If DataGridView1(5, i).Value <> block.Layer Then
                                    izm = 1
                                    If DataGridView1(5, i).ToolTipText <> "На трассе: " + block.Layer Then DataGridView1(5, i).ToolTipText = "На трассе: " + block.Layer
                                Else
                                    If DataGridView1(5, i).ToolTipText <> "На трассе: " + block.Layer Then DataGridView1(5, i).ToolTipText = "На трассе: " + block.Layer
                                    ' Column 6 holds the group name found above, so a block that
                                    ' is in no group matches only an empty cell.
                                    If DataGridView1(6, i).Value <> nzmlayer Then
                                        izm = 1
                                        If DataGridView1(6, i).ToolTipText <> "На трассе: " & nzmlayer Then DataGridView1(6, i).ToolTipText = "На трассе: " & nzmlayer
                                    Else
                                        If DataGridView1(6, i).ToolTipText <> "На трассе: " & nzmlayer Then DataGridView1(6, i).ToolTipText = "На трассе: " & nzmlayer
                                        If DataGridView1(7, i).Value <> Att(6).TextString Then
                                            izm = 1
                                            If DataGridView1(7, i).ToolTipText <> "На трассе: " + Att(6).TextString Then DataGridView1(7, i).ToolTipText = "На трассе: " + Att(6).TextString
                                        Else
                                            If DataGridView1(7, i).ToolTipText <> "На трассе: " + Att(6).TextString Then DataGridView1(7, i).ToolTipText = "На трассе: " + Att(6).TextString
                                            If DataGridView1(8, i).Value <> Att(2).TextString Then
                                                izm = 1
                                                If DataGridView1(8, i).ToolTipText <> "На трассе: " + Att(2).TextString Then DataGridView1(8, i).ToolTipText = "На трассе: " + Att(2).TextString
                                            Else
                                                If DataGridView1(8, i).ToolTipText <> "На трассе: " + Att(2).TextString Then DataGridView1(8, i).ToolTipText = "На трассе: " + Att(2).TextString
                                                If DataGridView1(9, i).Value <> Att(0).TextString Then
                                                    izm = 1
                                                    If DataGridView1(9, i).ToolTipText <> "На трассе: " + Att(0).TextString Then DataGridView1(9, i).ToolTipText = "На трассе: " + Att(0).TextString
                                                Else
                                                    If DataGridView1(9, i).ToolTipText <> "На трассе: " + Att(0).TextString Then DataGridView1(9, i).ToolTipText = "На трассе: " + Att(0).TextString
                                                    ' Column 10 compares the part of attribute 1 after
                                                    ' the first "\P" (two characters skipped), with its
                                                    ' formatting left in: "{\LK 12}\Pnote" gives "note".
                                                    If DataGridView1(10, i).Value <> Att(1).TextString.ToString.Remove(0, Att(1).TextString.ToString.IndexOf("\P") + 2) Then
                                                        izm = 1
                                                        If DataGridView1(10, i).ToolTipText <> "На трассе: " + Att(1).TextString.ToString.Remove(0, Att(1).TextString.ToString.IndexOf("\P") + 2) Then DataGridView1(10, i).ToolTipText = "На трассе: " + Att(1).TextString.ToString.Remove(0, Att(1).TextString.ToString.IndexOf("\P") + 2)
                                                    Else
                                                        If DataGridView1(10, i).ToolTipText <> "На трассе: " + Att(1).TextString.ToString.Remove(0, Att(1).TextString.ToString.IndexOf("\P") + 2) Then DataGridView1(10, i).ToolTipText = "На трассе: " + Att(1).TextString.ToString.Remove(0, Att(1).TextString.ToString.IndexOf("\P") + 2)
                                                        ' Z is set to 0 for both points, but only X and Y
                                                        ' take part in the compared strings.
                                                        XY = block.InsertionPoint
                                                        XY(2) = 0
                                                        ' The end point is the insertion point moved by
                                                        ' Props(0) in the direction Props(1), taken in
                                                        ' radians as Math.Cos and Math.Sin expect. For
                                                        ' example, insertion (10, 20) with Props(0) = 5 and
                                                        ' Props(1) = π/2 gives (10, 25).
                                                        XY1(0) = XY(0) + Props(0).value * Math.Cos(Props(1).value)
                                                        XY1(1) = XY(1) + Props(0).value * Math.Sin(Props(1).value)
                                                        XY1(2) = 0
                                                        ' Coordinates are compared as text with four
                                                        ' decimals joined by "; ". The decimal mark follows
                                                        ' the current culture, so a cell written under
                                                        ' another culture counts as changed.
                                                        If DataGridView1(11, i).Value <> Format(XY(0), "0.0000") & "; " & Format(XY(1), "0.0000") Then
                                                            izm = 1
                                                            If DataGridView1(11, i).ToolTipText <> "На трассе: " & Format(XY(0), "0.0000") & "; " & Format(XY(1), "0.0000") Then DataGridView1(11, i).ToolTipText = "На трассе: " & Format(XY(0), "0.0000") & "; " & Format(XY(1), "0.0000")
                                                        Else
                                                            If DataGridView1(11, i).ToolTipText <> "На трассе: " & Format(XY(0), "0.0000") & "; " & Format(XY(1), "0.0000") Then DataGridView1(11, i).ToolTipText = "На трассе: " & Format(XY(0), "0.0000") & "; " & Format(XY(1), "0.0000")
                                                            If DataGridView1(12, i).Value <> Format(XY1(0), "0.0000") & "; " & Format(XY1(1), "0.0000") Then
                                                                izm = 1
                                                                If DataGridView1(12, i).ToolTipText <> "На трассе: " & Format(XY1(0), "0.0000") & "; " & Format(XY1(1), "0.0000") Then DataGridView1(12, i).ToolTipText = "На трассе: " & Format(XY1(0), "0.0000") & "; " & Format(XY1(1), "0.0000")
                                                            Else
                                                                If DataGridView1(12, i).ToolTipText <> "На трассе: " & Format(XY1(0), "0.0000") & "; " & Format(XY1(1), "0.0000") Then DataGridView1(12, i).ToolTipText = "На трассе: " & Format(XY1(0), "0.0000") & "; " & Format(XY1(1), "0.0000")
                                                                If DataGridView1(13, i).Value <> Att(3).TextString Then
                                                                    izm = 1
                                                                    If DataGridView1(13, i).ToolTipText <> "На трассе: " + Att(3).TextString Then DataGridView1(13, i).ToolTipText = "На трассе: " + Att(3).TextString
                                                                Else
                                                                    If DataGridView1(13, i).ToolTipText <> "На трассе: " + Att(3).TextString Then DataGridView1(13, i).ToolTipText = "На трассе: " + Att(3).TextString
                                                                    ' Columns 14 and 15 are checked inside their own
                                                                    ' Try. If Props lacks index 13 or 15, the error is
                                                                    ' swallowed and checking goes on at column 16.
                                                                    Try
                                                                        ' A grid "0" is matched only by a drawing value
                                                                        ' whose value times 1000 prints exactly as "0,1";
                                                                        ' for example 0.0001 under a comma-decimal culture.
                                                                        ' A drawing value of exactly 0 prints as "0" and
                                                                        ' counts as changed.
                                                                        If DataGridView1(14, i).Value = "0" Then
                                                                            If CStr(Props(15).value * 1000) = "0,1" Then
                                                                                If DataGridView1(14, i).ToolTipText <> "На трассе: 0" Then DataGridView1(14, i).ToolTipText = "На трассе: 0"
                                                                            Else
                                                                                izm = 1
                                                                                If DataGridView1(14, i).ToolTipText <> "На трассе: " & CStr(Props(15).value * 1000) Then DataGridView1(14, i).ToolTipText = "На трассе: " & CStr(Props(15).value * 1000)
                                                                                GoTo Okraska
                                                                            End If
                                                                        Else
                                                                            ' Any other grid value is compared with the drawing
                                                                            ' value times 1000 as text, so 0.25 must appear as
                                                                            ' "250".
                                                                            If DataGridView1(14, i).Value <> CStr(Props(15).value * 1000) Then
                                                                                izm = 1
                                                                                If DataGridView1(14, i).ToolTipText <> "На трассе: " & CStr(Props(15).value * 1000) Then DataGridView1(14, i).ToolTipText = "На трассе: " & CStr(Props(15).value * 1000)
                                                                                GoTo Okraska
                                                                            Else
                                                                                If DataGridView1(14, i).ToolTipText <> "На трассе: " & CStr(Props(15).value * 1000) Then DataGridView1(14, i).ToolTipText = "На трассе: " & CStr(Props(15).value * 1000)
                                                                            End If
                                                                        End If
                                                                        ' Column 15 follows the same rule as column 14,
                                                                        ' using Props(13).
                                                                        If DataGridView1(15, i).Value = "0" Then
                                                                            If CStr(Props(13).value * 1000) = "0,1" Then
                                                                                If DataGridView1(15, i).ToolTipText <> "На трассе: 0" Then DataGridView1(15, i).ToolTipText = "На трассе: 0"
                                                                            Else
                                                                                izm = 1
                                                                                If DataGridView1(15, i).ToolTipText <> "На трассе: " & CStr(Props(13).value * 1000) Then DataGridView1(15, i).ToolTipText = "На трассе: " & CStr(Props(13).value * 1000)
                                                                                GoTo Okraska
                                                                            End If
                                                                        Else
                                                                            If DataGridView1(15, i).Value <> CStr(Props(13).value * 1000) Then
                                                                                izm = 1
                                                                                If DataGridView1(15, i).ToolTipText <> "На трассе: " & CStr(Props(13).value * 1000) Then DataGridView1(15, i).ToolTipText = "На трассе: " & CStr(Props(13).value * 1000)
                                                                                GoTo Okraska
                                                                            Else
                                                                                If DataGridView1(15, i).ToolTipText <> "На трассе: " & CStr(Props(13).value * 1000) Then DataGridView1(15, i).ToolTipText = "На трассе: " & CStr(Props(13).value * 1000)
                                                                            End If
                                                                        End If
                                                                    Catch ex As Exception

                                                                    End Try

                                                                    ' Column 16 compares Props(0), the same value used
                                                                    ' as the offset length for the end point, rounded to
                                                                    ' one decimal.
                                                                    If DataGridView1(16, i).Value <> Format(Props(0).value, "0.0") Then
                                                                        izm = 1
                                                                        If DataGridView1(16, i).ToolTipText <> "На трассе: " + Format(Props(0).value, "0.0") Then DataGridView1(16, i).ToolTipText = "На трассе: " + Format(Props(0).value, "0.0")
                                                                    Else
                                                                        If DataGridView1(16, i).ToolTipText <> "На трассе: " + Format(Props(0).value, "0.0") Then DataGridView1(16, i).ToolTipText = "На трассе: " + Format(Props(0).value, "0.0")

                                                                        ' Columns 18 and 19 are compared with attributes 7
                                                                        ' and 8, but the verdict is shown in column 17's
                                                                        ' tooltip: "Не соответствуют!!!" on a mismatch,
                                                                        ' "Открыть" when both match.
                                                                        If DataGridView1(18, i).Value <> Att(7).TextString Then
                                                                            izm = 1
                                                                            If DataGridView1(17, i).ToolTipText <> "Не соответствуют!!!" Then DataGridView1(17, i).ToolTipText = "Не соответствуют!!!"
                                                                        Else
                                                                            ' Set unconditionally so that an earlier mismatch
                                                                            ' text is cleared once column 18 matches; the column
                                                                            ' 19 check may then overwrite it.
                                                                            DataGridView1(17, i).ToolTipText = "Открыть"
                                                                            If DataGridView1(19, i).Value <> Att(8).TextString Then
                                                                                izm = 1
                                                                                If DataGridView1(17, i).ToolTipText <> "Не соответствуют!!!" Then DataGridView1(17, i).ToolTipText = "Не соответствуют!!!"
                                                                            Else
                                                                                DataGridView1(17, i).ToolTipText = "Открыть"
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
' Every path that gets this far, whether by GoTo or by falling through, ends here. An exception
' raised earlier skips this block and leaves the colour as it was.
Okraska:
                            If izm = 1 Then
                                ' Column 3 of a changed row turns yellow and that of an unchanged
                                ' row turns white, but a green cell is never recoloured here. The
                                ' comparisons avoid assigning a colour the cell already has.
                                If DataGridView1(3, i).Style.BackColor <> Color.Yellow And DataGridView1(3, i).Style.BackColor <> Color.Green Then DataGridView1(3, i).Style.BackColor = Color.Yellow
                            Else
                                If DataGridView1(3, i).Style.BackColor <> Color.White And DataGridView1(3, i).Style.BackColor <> Color.Green Then DataGridView1(3, i).Style.BackColor = Color.White
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Any exception not caught by the inner Try blocks just ends the call, with nothing
            ' reported.
            Exit Sub
        End Try
    End Sub
End Class
