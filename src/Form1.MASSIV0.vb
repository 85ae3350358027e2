' Reads labelled block references from the active CAD drawing into the shared three-dimensional
' array trassa. MASSIV0 rebuilds a named selection set of matching blocks on one layer and takes
' the digits from each block's first attribute. Those numbers pick a slot, which receives the
' block's handle, label parts, attributes, dynamic properties and insertion point. Labels whose
' slot is already filled go into Sovpadenie, and maxx and min are widened to cover the numbers
' read. Which fields are written depends on progIDstr, which must hold the host application's
' program ID before the call.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions


Partial Public Class Form1
    Inherits Form
#Region "МАССИВ0"

    ''' <summary>
    ''' trassa is indexed as (first number, second number or 100, field); column 100 holds blocks
    ''' whose label yields one number, or the second number of a "/" label. The caller must size
    ''' trassa and Sovpadenie large enough for every label number. min is only ever lowered and maxx
    ''' only raised, so the caller seeds them beyond the expected range.
    ''' </summary>
    Public Sub MASSIV0(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object, ByRef min As Integer)

        ' Errors raised outside the inner Try, such as failing to rebuild the selection set, are
        ' swallowed here with no message.
        Try

            Dim Doc As Object = Nothing
            Dim item As Object
            Dim s As String = ""
            Dim i As Integer = 0
            Dim a As Integer = 0
            ' Sovpadenie is written from index 1 upward, one entry per label whose slot was
            ' already taken.
            Dim y As Integer = 1

            Dim ResBuf3 As Object
            Dim coords As Object
            ' SelectionSets.Add fails when the name already exists, so any set left from an
            ' earlier run is deleted first.
            For Each item In Activdoc0.SelectionSets
                If item.Name = "Sokol7" Then
                    item.Delete()
                    Exit For
                End If
            Next

            ' The filter uses DXF group codes: 0 is the entity type, 8 the layer and 2 the block
            ' name, and an entity must match all three.
            Dim filterType(2) As Short
            Dim filterData(2) As Object

            filterType(0) = 0
            filterData(0) = "insert"

            filterType(1) = 8
            filterData(1) = Imaliniy

            filterType(2) = 2
            ' The comma separates alternatives, and the backquote escapes the asterisk. "`*U*"
            ' therefore matches anonymous names such as *U12, which dynamic block instances
            ' receive once their properties are changed.
            filterData(2) = "Блок_Опора_Нилед,`*U*"

            Dim SSet3 As Object = Activdoc0.SelectionSets.Add("Sokol7")

            ' Mode 5 selects every entity in the drawing that passes the filter, so no user
            ' picking is involved.
            SSet3.Select(5, , , filterType, filterData)
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The bar advances one step per processed block, so its maximum is twice the selection
            ' count.
            ToolStripProgressBar1.Maximum = SSet3.Count * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ToolStripButton1.Visible = False
            ToolStripButton8.Visible = False
            ToolStripButton11.Visible = False
            ToolStripButton12.Visible = False
            ToolStripSplitButton6.Visible = False
            ToolStripButton20.Visible = False
            ToolStripButton16.Visible = False
            ToolStripSplitButton6.Visible = False
            ToolStripButton26.Visible = False
            ToolStripButton27.Visible = False
            ToolStripButton2.Visible = False
            ToolStripSeparator1.Visible = False

            Try
                For Each el As Object In SSet3
                    If el.ObjectName = "AcDbBlockReference" Then

                        ' The filter also lets through anonymous blocks of other definitions, so
                        ' EffectiveName keeps only instances of this one definition.
                        If el.EffectiveName = "Блок_Опора_Нилед" Then
                            Doc = el
                            ResBuf3 = Doc.GetAttributes()
                            coords = Doc.GetDynamicBlockProperties()
                            Dim Insert = Doc.Insertionpoint
                            ' Attribute 1 holds the label. Attributes 7, 8 and 9 are read later,
                            ' so a block with fewer than ten attributes raises an exception that
                            ' stops the loop.
                            s = ResBuf3(1).TextString
                            ' Keeps the first line of the label and strips underline codes, e.g.
                            ' "{\L12}\Ptext" becomes "12". A label without "\P" is taken whole.
                            s = If(s.Contains("\P"), s.Remove(s.IndexOf("\P"), s.Length - s.IndexOf("\P")), s).Replace("{\L", "").Replace("}", "")
                            ' For these two hosts the %%U underline code can remain in the text
                            ' and would otherwise end up in the label.
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                s = s.Replace("%%U", "")
                            End If

                            ' Each run of digits becomes one element; for example "VL12.3" gives
                            ' {"12","3"} and "VL12" gives {"12"}.
                            Dim numbers As String() = (From M As Match In Regex.Matches(s, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                            ToolStripProgressBar1.PerformStep()

                            If numbers.Length = 1 Then

                                ' For a repeated single number, GoTo 15 jumps past the writes and
                                ' the maxx/min update, so the first block read keeps the slot.
                                If (trassa(CInt(numbers(0)), 100, 0) <> Nothing) Then
                                    Sovpadenie(y) = numbers(0)
                                    y = y + 1
                                    GoTo 15
                                End If

                                If progIDstr = "AutoCAD.Application" Then
                                    trassa(CInt(numbers(0)), 100, 0) = Doc.Handle
                                    ' Field 1 is the label with the number removed, so "VL12"
                                    ' stores "VL" and field 2 stores "12".
                                    trassa(CInt(numbers(0)), 100, 1) = s.Replace(numbers(0), "")
                                    trassa(CInt(numbers(0)), 100, 2) = numbers(0)
                                    trassa(CInt(numbers(0)), 100, 4) = ResBuf3(7).TextString
                                    trassa(CInt(numbers(0)), 100, 5) = ResBuf3(8).TextString
                                    ' Field 6 is everything after the first "\P" of the raw
                                    ' attribute text, meaning the second and later lines, or ""
                                    ' for a single-line label.
                                    trassa(CInt(numbers(0)), 100, 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                    trassa(CInt(numbers(0)), 100, 7) = ResBuf3(9).TextString
                                    trassa(CInt(numbers(0)), 100, 8) = ResBuf3
                                    trassa(CInt(numbers(0)), 100, 9) = coords
                                    trassa(CInt(numbers(0)), 100, 11) = Insert
                                End If

                                ' With any other progIDstr nothing is stored, yet maxx and min
                                ' still change. A later block with the same number is then not
                                ' reported as a repeat.
                                If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                    trassa(CInt(numbers(0)), 100, 0) = Doc.Handle
                                    trassa(CInt(numbers(0)), 100, 1) = s.Replace(numbers(0), "")
                                    trassa(CInt(numbers(0)), 100, 2) = numbers(0)
                                    trassa(CInt(numbers(0)), 100, 4) = ResBuf3(7).TextString
                                    trassa(CInt(numbers(0)), 100, 5) = ResBuf3(8).TextString
                                    trassa(CInt(numbers(0)), 100, 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                    trassa(CInt(numbers(0)), 100, 7) = ResBuf3(9).TextString
                                    trassa(CInt(numbers(0)), 100, 8) = ResBuf3
                                    trassa(CInt(numbers(0)), 100, 9) = coords
                                    trassa(CInt(numbers(0)), 100, 11) = Insert
                                End If

                                ' numbers holds strings, so comparing with CInt and assigning to
                                ' the Integer parameters converts implicitly.
                                If CInt(numbers(0)) > maxx Then
                                    maxx = numbers(0)
                                End If

                                If CInt(numbers(0)) < min Then
                                    min = numbers(0)
                                End If
15:
                            Else
                                ' With no "/", the first number selects the row and the second the
                                ' column, so "VL12.3" fills trassa(12,3,*). A label with no digits
                                ' fails on numbers(0) here, and the inner handler stops the loop.
                                If Not (s.Contains("/")) Then
                                    If (trassa(CInt(numbers(0)), CInt(numbers(1)), 0) <> Nothing) Then
                                        ' The repeat is recorded from the first number onward,
                                        ' e.g. "12.3". GoTo 20 skips everything else for this
                                        ' block, including the DISTANCE update.
                                        Sovpadenie(y) = If(s.IndexOf(numbers(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(numbers(0))), ""), s)

                                        y = y + 1
                                        GoTo 20
                                    End If
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 0) = Doc.Handle
                                    ' Field 1 is the text before the first number, which is empty
                                    ' when the label starts with a digit.
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 1) = s.Substring(0, s.IndexOf(numbers(0)))

                                    ' String.Replace throws on an empty search string, so a label
                                    ' starting with digits is stored whole rather than passed
                                    ' through Replace.
                                    If s.IndexOf(numbers(0)) <> 0 Then
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 2) = s.Replace(s.Substring(0, s.IndexOf(numbers(0))), "")
                                    Else
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 2) = s
                                    End If
                                    ' Fields 0 to 2 above are written for any host, but fields 4
                                    ' to 11 only for these three program IDs.
                                    If progIDstr = "AutoCAD.Application" Then

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 4) = ResBuf3(7).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 5) = ResBuf3(8).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 7) = ResBuf3(9).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 8) = ResBuf3
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 9) = coords
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 11) = Insert
                                    End If
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 4) = ResBuf3(7).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 5) = ResBuf3(8).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 7) = ResBuf3(9).TextString
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 8) = ResBuf3
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 9) = coords
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 11) = Insert
                                    End If

                                    ' The DISTANCE field of row N, column 100 keeps the largest
                                    ' second number seen for N. For example, labels 12.3, 12.5 and
                                    ' 12.4 leave it at "5". A failure here is ignored, so maxx and
                                    ' min are still updated.
                                    Try

                                        Dim check17 As Integer = 1
                                        ' This can fill column 100 of row N before, or without,
                                        ' any single-number block for N, leaving field 0 there
                                        ' empty.
                                        If trassa(CInt(numbers(0)), 100, DISTANCE) = Nothing Then
                                            check17 = numbers(1)
                                            trassa(CInt(numbers(0)), 100, DISTANCE) = numbers(1)
                                        Else

                                            check17 = trassa(CInt(numbers(0)), 100, DISTANCE)


                                            If (check17 < CInt(numbers(1))) Then
                                                trassa(CInt(numbers(0)), 100, DISTANCE) = numbers(1)
                                            End If

                                        End If

                                    Catch ex As Exception

                                    End Try


                                    ' Only the first number counts toward maxx and min for
                                    ' two-number labels.
                                    If CInt(numbers(0)) > maxx Then
                                        maxx = numbers(0)
                                    End If

                                    If CInt(numbers(0)) < min Then
                                        min = numbers(0)
                                    End If
                                Else

                                    ' With "/", the second number selects a column-100 slot, so
                                    ' "VL3/12" goes to trassa(12,100,*). It therefore counts as a
                                    ' repeat if a plain "12" label was already read, and the
                                    ' reverse also holds.
                                    If (trassa(CInt(numbers(1)), 100, 0) <> Nothing) Then
                                        Sovpadenie(y) = If(s.IndexOf(numbers(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(numbers(0))), ""), s)
                                        y = y + 1
                                        GoTo 20
                                    End If

                                    If progIDstr = "AutoCAD.Application" Then
                                        trassa(CInt(numbers(1)), 100, 0) = Doc.Handle
                                        ' Field 1 is the prefix before the first number and field
                                        ' 2 the text from it onward, e.g. "VL" and "3/12".
                                        trassa(CInt(numbers(1)), 100, 1) = s.Substring(0, s.IndexOf(numbers(0)))
                                        trassa(CInt(numbers(1)), 100, 2) = If(s.IndexOf(numbers(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(numbers(0))), ""), s)
                                        trassa(CInt(numbers(1)), 100, 4) = ResBuf3(7).TextString
                                        trassa(CInt(numbers(1)), 100, 5) = ResBuf3(8).TextString
                                        trassa(CInt(numbers(1)), 100, 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(numbers(1)), 100, 7) = ResBuf3(9).TextString
                                        trassa(CInt(numbers(1)), 100, 8) = ResBuf3
                                        trassa(CInt(numbers(1)), 100, 9) = coords
                                        trassa(CInt(numbers(1)), 100, 11) = Insert
                                    End If

                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        trassa(CInt(numbers(1)), 100, 0) = Doc.Handle
                                        trassa(CInt(numbers(1)), 100, 1) = s.Substring(0, s.IndexOf(numbers(0)))
                                        trassa(CInt(numbers(1)), 100, 2) = If(s.IndexOf(numbers(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(numbers(0))), ""), s)
                                        trassa(CInt(numbers(1)), 100, 4) = ResBuf3(7).TextString
                                        trassa(CInt(numbers(1)), 100, 5) = ResBuf3(8).TextString
                                        trassa(CInt(numbers(1)), 100, 6) = If(ResBuf3(1).TextString.ToString.Contains("\P"), ResBuf3(1).TextString.ToString.Remove(0, ResBuf3(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(numbers(1)), 100, 7) = ResBuf3(9).TextString
                                        trassa(CInt(numbers(1)), 100, 8) = ResBuf3
                                        trassa(CInt(numbers(1)), 100, 9) = coords
                                        trassa(CInt(numbers(1)), 100, 11) = Insert
                                    End If

                                    ' Here the second number is the one compared with maxx and
                                    ' min, matching the row it was stored in.
                                    If CInt(numbers(1)) > maxx Then
                                        maxx = numbers(1)
                                    End If

                                    If CInt(numbers(1)) < min Then
                                        min = numbers(1)
                                    End If

                                End If
                            End If
20:
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any failure inside the loop ends the remaining blocks after this message, while
                ' blocks already read stay in trassa.
                MsgBox("Не удалось прочитать опоры: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
