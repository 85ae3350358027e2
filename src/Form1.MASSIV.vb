' Collects pole blocks from one layer of the active CAD drawing into the shared trassa array,
' keyed by the numbers parsed from each pole's label. MASSIV rebuilds a named selection set of
' inserts on that layer, keeps references whose effective name is the pole block, and reads the
' label, attributes, dynamic properties and insertion point of each. A label with one number fills
' the main slot (number, 100), two numbers without a slash fill the branch slot (first, second),
' and the slash form fills the main slot of the second number. A label whose slot is already
' occupied is appended to Sovpadenie instead, and maxx and min are widened to the pole numbers
' seen.
Imports System.Text.RegularExpressions
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' trassa is indexed as (pole number, branch number or 100 for the main pole, field). maxx and
    ''' min are only ever widened, so the caller supplies their starting values. Sovpadenie is
    ''' filled from index 0 on every call because the counter oss is local.
    ''' </summary>
    Public Sub MASSIV(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object, ByRef min As Integer) 'процедура поиска  
        ' Errors outside the inner handler, such as a failed selection, are swallowed with no
        ' message.
        Try
            Dim SSet As Object
            Dim entity As Object = Nothing
            Dim Effname As String = ""
            Dim attr As Object
            Dim InsertionPnt As Object

            Dim os As Integer = 0, oss As Integer = 0
            Dim rs As Integer = 1
            ' Adding a selection set under a name already in the collection raises an error, so a
            ' leftover set from an earlier run is deleted first.
            For Each s1 As Object In Activdoc.SelectionSets
                If s1.Name = "Brirolio7" Then
                    s1.Delete()
                    Exit For
                End If
            Next
            Dim FilterType(2) As Short
            Dim FilterData(2) As Object
            Dim dynProps As Object
            Dim col As System.Collections.Generic.IEnumerable(Of Match)
            Dim filtr() As String
            ReDim FilterType(2)
            ReDim FilterData(2)


            ' These are DXF group codes: 0 is the entity type, 8 the layer and 2 the block name.
            FilterType(0) = 0
            FilterData(0) = "insert"
            FilterType(1) = 8
            FilterData(1) = Imaliniy
            FilterType(2) = 2
            ' The comma separates alternatives, and the backquote makes the following asterisk
            ' literal, so names starting with "*U" match too. Those are the anonymous blocks that
            ' dynamic block references use, which is why the effective name is checked again in
            ' the loop.
            FilterData(2) = "Блок_Опора_Нилед,`*U*"
            SSet = Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects from the whole drawing instead of prompting the user.
            SSet.Select(5, , , FilterType, FilterData)


            Me.ToolStripProgressBar1.Visible = True
            Me.ToolStripProgressBar1.Minimum = 0
            ' Only one step is taken per pole block in this method, so the bar fills at most
            ' halfway here.
            Me.ToolStripProgressBar1.Maximum = SSet.Count * 2
            Me.ToolStripProgressBar1.Value = 0
            Me.ToolStripProgressBar1.Step = 1

            ' These toolbar items are hidden while reading runs and are not made visible again in
            ' this method.
            Me.ToolStripButton1.Visible = False
            Me.ToolStripButton8.Visible = False
            Me.ToolStripButton11.Visible = False
            Me.ToolStripButton12.Visible = False
            Me.ToolStripSplitButton6.Visible = False
            Me.ToolStripButton20.Visible = False
            Me.ToolStripButton16.Visible = False
            Me.ToolStripButton26.Visible = False
            Me.ToolStripButton27.Visible = False
            Me.ToolStripButton2.Visible = False
            Me.ToolStripSeparator1.Visible = False

            ' An exception on any block ends the whole loop with a message; poles stored before it
            ' stay in trassa.
            Try
                For Each ent As Object In SSet
                    If ent.ObjectName = "AcDbBlockReference" Then
                        ' Anonymous blocks of other dynamic blocks pass the selection filter and
                        ' are skipped here.
                        If ent.EffectiveName = "Блок_Опора_Нилед" Then

                            entity = ent
                            attr = entity.GetAttributes
                            dynProps = entity.GetDynamicBlockProperties
                            InsertionPnt = entity.Insertionpoint
                            ' attr(1) holds the label before the first \P; the text after \P goes
                            ' to field 6, which stays empty for a label without \P.
                            Effname = attr(1).TextString

                            ' Strips the MText underline wrapper. For example, "{\LПС12}\P300" is
                            ' cut at \P to "{\LПС12}" and then becomes "ПС12".
                            Effname = If(Effname.Contains("\P"), Effname.Remove(Effname.IndexOf("\P"), Effname.Length - Effname.IndexOf("\P")), Effname).Replace("{\L", "").Replace("}", "")


                            ' For these two hosts the underline control code "%%U" is also removed
                            ' from the label.
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                Effname = Effname.Replace("%%U", "")
                            End If

                            Dim input As String = Effname

                            ' Each match is a run of digits, because the optional group needs a
                            ' literal "[" after them. "ПС12-3" gives ["12","3"] and "12/15" gives
                            ' ["12","15"].
                            col = From M As Match In Regex.Matches(input, "[0-9]+(\[0-9]+)?")
                                  Select M
                            filtr = col.Select(Function(M) M.Groups(0).Value).ToArray


                            Me.ToolStripProgressBar1.PerformStep()

                            ' A label with no digits goes to the Else branch, where indexing filtr
                            ' throws and ends the loop through the handler below.
                            If filtr.Length = 1 Then

                                ' A slot counts as free when it is Nothing or an empty string.
                                ' Late-bound comparison treats Nothing as equal to vbNullString.
                                If trassa(CInt(filtr(0)), 100, 0) <> vbNullString Then
                                    Sovpadenie(oss) = filtr(0)
                                    oss = oss + 1

                                Else

                                    ' The field writes run only for the three host ProgIDs tested.
                                    ' For any other host nothing is stored, but maxx and min are
                                    ' still updated.
                                    If progIDstr = "AutoCAD.Application" Then

                                        trassa(CInt(filtr(0)), 100, 0) = entity.Handle
                                        ' Field 1 is the label without its number, so "ПС12"
                                        ' stores "ПС", and field 2 stores "12".
                                        trassa(CInt(filtr(0)), 100, 1) = input.Replace(filtr(0), "")
                                        trassa(CInt(filtr(0)), 100, 2) = filtr(0)
                                        trassa(CInt(filtr(0)), 100, 4) = attr(7).TextString
                                        trassa(CInt(filtr(0)), 100, 5) = attr(8).TextString
                                        ' Field 6 takes the raw attribute text after the first \P,
                                        ' so "{\LПС12}\P300" gives "300".
                                        trassa(CInt(filtr(0)), 100, 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                        trassa(CInt(filtr(0)), 100, 7) = attr(9).TextString
                                        trassa(CInt(filtr(0)), 100, 8) = attr
                                        trassa(CInt(filtr(0)), 100, 9) = dynProps
                                        trassa(CInt(filtr(0)), 100, 11) = InsertionPnt
                                    End If
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        trassa(CInt(filtr(0)), 100, 0) = entity.Handle
                                        trassa(CInt(filtr(0)), 100, 1) = input.Replace(filtr(0), "")
                                        trassa(CInt(filtr(0)), 100, 2) = filtr(0)
                                        trassa(CInt(filtr(0)), 100, 4) = attr(7).TextString
                                        trassa(CInt(filtr(0)), 100, 5) = attr(8).TextString
                                        trassa(CInt(filtr(0)), 100, 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                        trassa(CInt(filtr(0)), 100, 7) = attr(9).TextString
                                        trassa(CInt(filtr(0)), 100, 8) = attr
                                        trassa(CInt(filtr(0)), 100, 9) = dynProps
                                        trassa(CInt(filtr(0)), 100, 11) = InsertionPnt
                                    End If

                                    ' A pole number larger than the first bound of trassa throws
                                    ' on the indexing above, and that exception ends the loop.
                                    If CInt(filtr(0)) > maxx Then maxx = CInt(filtr(0))
                                    If CInt(filtr(0)) < min Then min = CInt(filtr(0))
                                End If
                            Else
                                ' Without a slash the two numbers are read as main pole and
                                ' branch, so "12-3" goes to trassa(12, 3, …).
                                If Not input.Contains("/") Then
                                    If trassa(CInt(filtr(0)), CInt(filtr(1)), 0) <> vbNullString Then
                                        ' The prefix holds no digits because filtr(0) is the first
                                        ' digit run, so IndexOf finds that run's position.
                                        ' Removing the prefix turns "ПС12-3" into "12-3".
                                        Sovpadenie(oss) = If(input.IndexOf(filtr(0)) <> 0, input.Replace(input.Substring(0, input.IndexOf(filtr(0))), ""), input)
                                        oss = oss + 1
                                    Else
                                        trassa(CInt(filtr(0)), CInt(filtr(1)), 0) = entity.Handle
                                        ' Field 1 is "" when the label starts with its number.
                                        trassa(CInt(filtr(0)), CInt(filtr(1)), 1) = input.Substring(0, input.IndexOf(filtr(0)))

                                        If input.IndexOf(filtr(0)) <> 0 Then
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 2) = input.Replace(input.Substring(0, input.IndexOf(filtr(0))), "")
                                        Else
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 2) = input
                                        End If

                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 4) = attr(7).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 5) = attr(8).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 7) = attr(9).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 8) = attr
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 9) = dynProps
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 11) = InsertionPnt

                                        End If

                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 4) = attr(7).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 5) = attr(8).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 7) = attr(9).TextString
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 8) = attr
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 9) = dynProps
                                            trassa(CInt(filtr(0)), CInt(filtr(1)), 11) = InsertionPnt

                                        End If
                                        ' DISTANCE on the main slot keeps the largest branch
                                        ' number seen for this pole. If "2" is stored and branch 3
                                        ' arrives, it becomes "3". Errors here are ignored, so a
                                        ' failed conversion leaves the value as it was.
                                        Try
                                            Dim dlina As Integer = 1
                                            If trassa(CInt(filtr(0)), 100, DISTANCE) = vbNullString Then
                                                dlina = CInt(filtr(1))
                                                trassa(CInt(filtr(0)), 100, DISTANCE) = filtr(1)
                                            Else
                                                dlina = trassa(CInt(filtr(0)), 100, DISTANCE)
                                                If dlina < CInt(filtr(1)) Then
                                                    trassa(CInt(filtr(0)), 100, DISTANCE) = filtr(1)
                                                End If
                                            End If
                                        Catch ex As System.Exception

                                        End Try
                                        ' For a branch, only its main pole number widens the
                                        ' range, never the branch number.
                                        If CInt(filtr(0)) > maxx Then maxx = CInt(filtr(0))
                                        If CInt(filtr(0)) < min Then min = CInt(filtr(0))
                                    End If
                                Else
                                    ' With a slash the second number is the pole key and is stored
                                    ' in its main slot, so "12/15" goes to trassa(15, 100, …). The
                                    ' duplicate entry still keeps the text from the first number
                                    ' on.
                                    If trassa(CInt(filtr(1)), 100, 0) <> vbNullString Then
                                        Sovpadenie(oss) = If(input.IndexOf(filtr(0)) <> 0, input.Replace(input.Substring(0, input.IndexOf(filtr(0))), ""), input)
                                        oss = oss + 1
                                    Else

                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(filtr(1)), 100, 0) = entity.Handle
                                            ' Field 1 is the text before the first number and
                                            ' field 2 is the rest, so "ПС12/15" gives "ПС" and
                                            ' "12/15".
                                            trassa(CInt(filtr(1)), 100, 1) = input.Substring(0, input.IndexOf(filtr(0)))
                                            trassa(CInt(filtr(1)), 100, 2) = If(input.IndexOf(filtr(0)) <> 0, input.Replace(input.Substring(0, input.IndexOf(filtr(0))), ""), input)
                                            trassa(CInt(filtr(1)), 100, 4) = attr(7).TextString
                                            trassa(CInt(filtr(1)), 100, 5) = attr(8).TextString
                                            trassa(CInt(filtr(1)), 100, 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                            trassa(CInt(filtr(1)), 100, 7) = attr(9).TextString
                                            trassa(CInt(filtr(1)), 100, 8) = attr
                                            trassa(CInt(filtr(1)), 100, 9) = dynProps
                                            trassa(CInt(filtr(1)), 100, 11) = InsertionPnt
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(filtr(1)), 100, 0) = entity.Handle
                                            trassa(CInt(filtr(1)), 100, 1) = input.Substring(0, input.IndexOf(filtr(0)))
                                            trassa(CInt(filtr(1)), 100, 2) = If(input.IndexOf(filtr(0)) <> 0, input.Replace(input.Substring(0, input.IndexOf(filtr(0))), ""), input)
                                            trassa(CInt(filtr(1)), 100, 4) = attr(7).TextString
                                            trassa(CInt(filtr(1)), 100, 5) = attr(8).TextString
                                            trassa(CInt(filtr(1)), 100, 6) = If(attr(1).TextString.ToString.Contains("\P"), attr(1).TextString.ToString.Remove(0, CInt(attr(1).TextString.ToString.IndexOf("\P") + 2)), "")
                                            trassa(CInt(filtr(1)), 100, 7) = attr(9).TextString
                                            trassa(CInt(filtr(1)), 100, 8) = attr
                                            trassa(CInt(filtr(1)), 100, 9) = dynProps
                                            trassa(CInt(filtr(1)), 100, 11) = InsertionPnt
                                        End If

                                        ' Here the range is widened by the second number, because
                                        ' it is the key used above.
                                        If CInt(filtr(1)) > maxx Then maxx = CInt(filtr(1))
                                        If CInt(filtr(1)) < min Then min = CInt(filtr(1))
                                    End If
                                End If

                            End If
                        End If

                    End If
                Next
            Catch ex As System.Exception
                ' Poles read before the failure stay in trassa, and the blocks after it are not
                ' processed.
                MsgBox("Не удалось прочитать опоры: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch
        End Try
    End Sub

End Class
