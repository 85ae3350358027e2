' Collects support blocks from the CAD document's pre-selected objects into a shared table keyed
' by the numbers in each block's label. For each block reference with a particular effective name
' on the requested layer, the label is read from the second attribute, cleaned of formatting codes
' and split into number tokens. Those tokens choose a slot in the three-dimensional trassa array,
' whose third index holds fields such as the handle, prefix, attribute texts, attribute array,
' dynamic properties and insertion point. If a label's slot is already filled, the label goes to
' Sovpadenie instead, and maxx and min are widened to the numbers stored. Progress shows on the
' status bar while toolbar items are hidden, and any error ends the scan with a message box.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The method only raises maxx and only lowers min, so their starting values set the floor of
    ''' the range. j restarts at 0, so each call fills Sovpadenie from index 0 and overwrites
    ''' entries left by an earlier call.
    ''' </summary>
    Public Sub MASSIVvib(ByRef trassa As Object, Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object, ByRef min As Integer)
        Try
            Dim b As Object = Nothing
            Dim c
            Dim e
            Dim f, g
            Dim i As String
            Dim j As Integer
            i = ""
            j = 0
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' Each selected item steps the bar once, and each matching support steps it again. The
            ' bar reaches Maximum only when every selected object matches: with 5 objects of which
            ' 3 match, it ends at 8 of 10.
            ToolStripProgressBar1.Maximum = Activdoc.PickfirstSelectionSet.Count * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' These toolbar items are hidden here and are not shown again by this method.
            ToolStripButton1.Visible = False
            ToolStripButton8.Visible = False
            ToolStripButton11.Visible = False
            ToolStripButton12.Visible = False
            ToolStripSplitButton6.Visible = False
            ToolStripButton20.Visible = False
            ToolStripButton16.Visible = False
            ToolStripButton26.Visible = False
            ToolStripButton27.Visible = False
            ToolStripButton2.Visible = False
            ToolStripSeparator1.Visible = False

            For g = 0 To Activdoc.PickfirstSelectionSet.Count - 1
                ToolStripProgressBar1.PerformStep()
                b = Activdoc.PickfirstSelectionSet.Item(g)
                ' ObjectName, EffectiveName and Layer are late-bound reads on the COM entity.
                ' EffectiveName gives the defining block name even for dynamic block references.
                If b.ObjectName = "AcDbBlockReference" Then
                    If b.EffectiveName = "Блок_Опора_Нилед" Then
                        If b.Layer = Imaliniy Then
                            ' Attributes are used by position: 1 is the label, and 7, 8 and 9 are
                            ' copied into fields 4, 5 and 7. A block with fewer attributes throws
                            ' and ends the whole scan.
                            e = b.GetAttributes
                            f = b.GetDynamicBlockProperties
                            c = b.Insertionpoint
                            i = e(1).TextString
                            ' A label without "\P" is taken whole. For example, "{\L12}\Pabc"
                            ' becomes "12".
                            i = If(i.Contains("\P"), i.Remove(i.IndexOf("\P"), i.Length - i.IndexOf("\P")), i).Replace("{\L", "").Replace("}", "")
                            ' The "%%U" code is removed only for these two hosts. Under AutoCAD it
                            ' stays in the label and in the stored prefix.
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                i = i.Replace("%%U", "")
                            End If


                            Dim s = i
                            ' strs gets every match in order: "12" yields one token, "A12-3"
                            ' yields "12" and "3", and "7/12" yields "7" and "12". A label with no
                            ' digits leaves strs empty. That falls to the Else branch, fails on
                            ' strs(0) and aborts the loop through the outer handler.
                            Dim strs() = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(s, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            ToolStripProgressBar1.PerformStep()
                            If strs.Length = 1 Then
                                ' Second index 100 marks a support keyed by a single number. A
                                ' filled handle slot means the number is already taken.
                                If trassa(CInt(strs(0)), 100, 0) <> Nothing Then

                                    ' A duplicate number is collected here and does not overwrite
                                    ' the block stored first.
                                    Sovpadenie(j) = strs(0)
                                    j = j + 1
                                Else
                                    ' Both host branches write the same fields. For any other
                                    ' progIDstr nothing is stored, yet maxx and min below are
                                    ' still updated.
                                    If progIDstr = "AutoCAD.Application" Then
                                        trassa(CInt(strs(0)), 100, 0) = b.Handle
                                        ' Replace removes every occurrence of the number, so "P12"
                                        ' gives prefix "P" and "12A12" gives "A".
                                        trassa(CInt(strs(0)), 100, 1) = s.Replace(strs(0), "")
                                        trassa(CInt(strs(0)), 100, 2) = strs(0)
                                        trassa(CInt(strs(0)), 100, 4) = e(7).TextString
                                        trassa(CInt(strs(0)), 100, 5) = e(8).TextString
                                        ' Field 6 is the raw label text after the first "\P", that
                                        ' is the second paragraph. It is empty when the label has
                                        ' one line.
                                        trassa(CInt(strs(0)), 100, 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(strs(0)), 100, 7) = e(9).TextString
                                        ' Fields 8, 9 and 11 keep the COM attribute array, the
                                        ' dynamic property collection and the insertion point.
                                        ' Fields 3 and 10 are not set in this method.
                                        trassa(CInt(strs(0)), 100, 8) = e
                                        trassa(CInt(strs(0)), 100, 9) = f
                                        trassa(CInt(strs(0)), 100, 11) = c
                                    End If
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        trassa(CInt(strs(0)), 100, 0) = b.Handle
                                        trassa(CInt(strs(0)), 100, 1) = s.Replace(strs(0), "")
                                        trassa(CInt(strs(0)), 100, 2) = strs(0)
                                        trassa(CInt(strs(0)), 100, 4) = e(7).TextString
                                        trassa(CInt(strs(0)), 100, 5) = e(8).TextString
                                        trassa(CInt(strs(0)), 100, 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(strs(0)), 100, 7) = e(9).TextString
                                        trassa(CInt(strs(0)), 100, 8) = e
                                        trassa(CInt(strs(0)), 100, 9) = f
                                        trassa(CInt(strs(0)), 100, 11) = c
                                    End If
                                    ' CInt throws on a digit run too long for Integer, which stops
                                    ' the scan.
                                    If CInt(strs(0)) > maxx Then maxx = CInt(strs(0))
                                    If CInt(strs(0)) < min Then min = CInt(strs(0))
                                End If
                            Else
                                ' Without "/", the first two numbers form the key, so "A12-3" goes
                                ' to trassa(12, 3, ...).
                                If Not (s.Contains("/")) Then
                                    If trassa(CInt(strs(0)), CInt(strs(1)), 0) <> Nothing Then
                                        ' The duplicate is recorded without its prefix: "A12-3" is
                                        ' recorded as "12-3".
                                        Sovpadenie(j) = If(s.IndexOf(strs(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(strs(0))), ""), s)
                                        j = j + 1
                                    Else
                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(strs(0)), CInt(strs(1)), 0) = b.Handle
                                            ' Field 1 is the text before the first number. It is
                                            ' "A" for "A12-3" and empty when the label starts with
                                            ' a digit.
                                            trassa(CInt(strs(0)), CInt(strs(1)), 1) = s.Substring(0, s.IndexOf(strs(0)))
                                            If s.IndexOf(strs(0)) <> 0 Then
                                                ' Replace drops every copy of the prefix, not only
                                                ' the leading one. For "A12-3", field 2 becomes
                                                ' "12-3".
                                                trassa(CInt(strs(0)), CInt(strs(1)), 2) = s.Replace(s.Substring(0, s.IndexOf(strs(0))), "")
                                            Else
                                                trassa(CInt(strs(0)), CInt(strs(1)), 2) = s
                                            End If
                                            trassa(CInt(strs(0)), CInt(strs(1)), 4) = e(7).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 5) = e(8).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(strs(0)), CInt(strs(1)), 7) = e(9).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 8) = e
                                            trassa(CInt(strs(0)), CInt(strs(1)), 9) = f
                                            trassa(CInt(strs(0)), CInt(strs(1)), 11) = c
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(strs(0)), CInt(strs(1)), 0) = b.Handle
                                            trassa(CInt(strs(0)), CInt(strs(1)), 1) = s.Substring(0, s.IndexOf(strs(0)))
                                            If s.IndexOf(strs(0)) <> 0 Then
                                                trassa(CInt(strs(0)), CInt(strs(1)), 2) = s.Replace(s.Substring(0, s.IndexOf(strs(0))), "")
                                            Else
                                                trassa(CInt(strs(0)), CInt(strs(1)), 2) = s
                                            End If
                                            trassa(CInt(strs(0)), CInt(strs(1)), 4) = e(7).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 5) = e(8).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(strs(0)), CInt(strs(1)), 7) = e(9).TextString
                                            trassa(CInt(strs(0)), CInt(strs(1)), 8) = e
                                            trassa(CInt(strs(0)), CInt(strs(1)), 9) = f
                                            trassa(CInt(strs(0)), CInt(strs(1)), 11) = c
                                        End If
                                        ' The main slot trassa(n, 100, DISTANCE) keeps the largest
                                        ' second number seen for n, stored as the token text. For
                                        ' "12-3" then "12-5" it becomes "3" and then "5", and a
                                        ' later "12-4" leaves "5". Errors here are swallowed so
                                        ' one bad value does not stop the scan.
                                        Try
                                            Dim d As Integer = 1
                                            If trassa(CInt(strs(0)), 100, DISTANCE) = Nothing Then
                                                d = strs(1)
                                                trassa(CInt(strs(0)), 100, DISTANCE) = strs(1)
                                            Else
                                                d = CInt(trassa(CInt(strs(0)), 100, DISTANCE))
                                                If d < CInt(strs(1)) Then
                                                    trassa(CInt(strs(0)), 100, DISTANCE) = strs(1)
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' maxx and min track only the first number, so second
                                        ' numbers never widen the range.
                                        If CInt(strs(0)) > maxx Then maxx = CInt(strs(0))
                                        If CInt(strs(0)) < min Then min = CInt(strs(0))
                                    End If
                                Else
                                    ' With "/", the second number is the key and the block takes a
                                    ' main slot. "7/12" is stored as trassa(12, 100, ...), and if
                                    ' support 12 is already stored the label counts as a
                                    ' duplicate.
                                    If trassa(CInt(strs(1)), 100, 0) <> Nothing Then
                                        Sovpadenie(j) = If(s.IndexOf(strs(0)) <> 0, s.Replace(s.Substring(0, s.IndexOf(strs(0))), ""), s)
                                        j = j + 1
                                    Else
                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(strs(1)), 100, 0) = b.Handle
                                            ' The prefix and field 2 are still cut at the first
                                            ' number. For "7/12", field 1 is empty and field 2 is
                                            ' the whole "7/12".
                                            trassa(CInt(strs(1)), 100, 1) = s.Substring(0, s.IndexOf(strs(0)))
                                            If s.IndexOf(strs(0)) <> 0 Then
                                                trassa(CInt(strs(1)), 100, 2) = s.Replace(s.Substring(0, s.IndexOf(strs(0))), "")
                                            Else
                                                trassa(CInt(strs(1)), 100, 2) = s
                                            End If
                                            trassa(CInt(strs(1)), 100, 4) = e(7).TextString
                                            trassa(CInt(strs(1)), 100, 5) = e(8).TextString
                                            trassa(CInt(strs(1)), 100, 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(strs(1)), 100, 7) = e(9).TextString
                                            trassa(CInt(strs(1)), 100, 8) = e
                                            trassa(CInt(strs(1)), 100, 9) = f
                                            trassa(CInt(strs(1)), 100, 11) = c
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(strs(1)), 100, 0) = b.Handle
                                            trassa(CInt(strs(1)), 100, 1) = s.Substring(0, s.IndexOf(strs(0)))
                                            If s.IndexOf(strs(0)) <> 0 Then
                                                trassa(CInt(strs(1)), 100, 2) = s.Replace(s.Substring(0, s.IndexOf(strs(0))), "")
                                            Else
                                                trassa(CInt(strs(1)), 100, 2) = s
                                            End If
                                            trassa(CInt(strs(1)), 100, 4) = e(7).TextString
                                            trassa(CInt(strs(1)), 100, 5) = e(8).TextString
                                            trassa(CInt(strs(1)), 100, 6) = If(e(1).TextString.ToString.Contains("\P"), e(1).TextString.ToString.Remove(0, e(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(strs(1)), 100, 7) = e(9).TextString
                                            trassa(CInt(strs(1)), 100, 8) = e
                                            trassa(CInt(strs(1)), 100, 9) = f
                                            trassa(CInt(strs(1)), 100, 11) = c
                                        End If
                                        ' Here the range is widened by the second number, the same
                                        ' number that chose the slot.
                                        If CInt(strs(1)) > maxx Then maxx = CInt(strs(1))
                                        If CInt(strs(1)) < min Then min = CInt(strs(1))
                                    End If
                                End If



                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The outer handler ends the whole loop on the first error, so blocks after the
            ' failing one are not read. Entries already written stay in trassa.
            MsgBox("Не удалось прочитать опоры: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class
