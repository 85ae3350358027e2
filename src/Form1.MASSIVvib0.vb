' Reads the support blocks selected in the drawing into the caller's trassa array, keyed by the
' numbers in each block's label. MASSIVvib0 walks Activdoc0's pickfirst selection set. It keeps
' only block references whose effective name is "Блок_Опора_Нилед" and whose layer is Imaliniy,
' and parses attribute 1 of each into a label and its numbers. A label whose row is still empty
' fills a set of slots with the handle, label parts, attribute texts, the attribute and
' dynamic-property objects and the insertion point. A label whose row is already filled goes into
' Sovpadenie instead. The caller's maxx and min are widened to cover the rows read, and progIDstr
' selects the host-specific label cleanup.
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports System.Management
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' The caller must size trassa so every label number is a valid first index (and, for plain
    ''' pairs, a valid second index), with third indexes up to 11 and DISTANCE. A number out of
    ''' range raises an exception that stops the whole scan in the outer handler. maxx and min are
    ''' only raised or lowered from the values passed in, so the caller seeds them.
    ''' </summary>
    Sub MASSIVvib0(ByRef trassa As Object, Imaliniy$, ByRef maxx As Integer, ByRef Sovpadenie As Object, ByRef min As Integer)
        Try
            Dim shape As Object = Nothing
            Dim Ima$ = ""
            ' Next free index in Sovpadenie. It restarts at 0 on every call, so Sovpadenie must
            ' hold all duplicates of one selection and earlier entries are overwritten.
            Dim sovp% = 0
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' Two steps per selected item are budgeted. One step is taken per item and a second
            ' only for matching blocks, so the bar fills completely only when every selected item
            ' is a matching support block.
            ToolStripProgressBar1.Maximum = Activdoc0.PickfirstSelectionSet.Count * 2
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' These toolbar items are hidden while the scan runs; this method does not show them
            ' again.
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
            For qwq = 0 To Activdoc0.PickfirstSelectionSet.Count - 1
                ToolStripProgressBar1.PerformStep()
                shape = Activdoc0.PickfirstSelectionSet.Item(qwq)
                If shape.ObjectName = "AcDbBlockReference" Then
                    If shape.EffectiveName = "Блок_Опора_Нилед" Then
                        If shape.Layer = Imaliniy Then
                            ' Attributes are read by position, using indexes 1, 7, 8 and 9 below,
                            ' so a block with fewer than ten attributes raises an exception that
                            ' ends the scan.
                            Dim atrt = shape.GetAttributes
                            Dim dinamicbloc = shape.GetDynamicBlockProperties
                            Dim insertionpoint = shape.Insertionpoint
                            Ima$ = atrt(1).TextString
                            ' The label is the first line of attribute 1, up to the MText break
                            ' "\P", with the "{\L" and "}" formatting codes removed. A label
                            ' without "\P" is taken whole.
                            Ima$ = If(Ima$.Contains("\P"), Ima$.Remove(Ima$.IndexOf("\P"), (Ima$.Length() - Ima$.IndexOf("\P"))), Ima$).Replace("{\L", "").Replace("}", "")
                            ' Under NanoCAD and BricsCAD the %%U underline code is also dropped
                            ' from the label. Under AutoCAD it stays in the label and so in the
                            ' stored prefix text.
                            If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                Ima$ = Ima$.Replace("%%U", "")
                            End If
                            '168%%U47/52 (Т)"
                            Dim strokaObr1 = Ima$
                            ' Each regex match starts with a run of digits and is kept as a string
                            ' in order of appearance. For example, "ПК5-3" gives "5" and "3", and
                            ' "12/13" gives "12" and "13".
                            Dim chisla = From M As Match In Regex.Matches(strokaObr1$, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                            Dim chmss() = chisla.ToArray
                            ToolStripProgressBar1.PerformStep()
                            ' With one number, the support is stored in column 100 of its row,
                            ' trassa(n, 100, …). A label with no digits falls to the Else branch,
                            ' where chmss(0) raises an exception that the outer handler reports,
                            ' ending the scan.
                            If chmss.Length = 1 Then
                                ' A filled handle slot means this number was already read, so the
                                ' bare number is recorded as a duplicate and nothing is
                                ' overwritten.
                                If trassa(CInt(chmss(0)), 100, 0) <> Nothing Then
                                    Sovpadenie(sovp%) = chmss(0)
                                    sovp% += 1
                                Else
                                    ' Slot layout: 0 handle, 1 label with the number removed, 2
                                    ' the number, 4, 5 and 7 the texts of attributes 7, 8 and 9, 6
                                    ' the text of attribute 1 after its first \P break (empty
                                    ' without one), 8 the attribute array, 9 the dynamic block
                                    ' properties, 11 the insertion point. For "П7", slot 1 is "П"
                                    ' and slot 2 is "7".
                                    If progIDstr = "AutoCAD.Application" Then
                                        trassa(CInt(chmss(0)), 100, 0) = shape.Handle
                                        trassa(CInt(chmss(0)), 100, 1) = strokaObr1.Replace(chmss(0), "")
                                        trassa(CInt(chmss(0)), 100, 2) = chmss(0)
                                        trassa(CInt(chmss(0)), 100, 4) = atrt(7).TextString
                                        trassa(CInt(chmss(0)), 100, 5) = atrt(8).TextString
                                        trassa(CInt(chmss(0)), 100, 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(chmss(0)), 100, 7) = atrt(9).TextString
                                        trassa(CInt(chmss(0)), 100, 8) = atrt
                                        trassa(CInt(chmss(0)), 100, 9) = dinamicbloc
                                        trassa(CInt(chmss(0)), 100, 11) = insertionpoint

                                    End If
                                    ' The same slots are filled for NanoCAD and BricsCAD. With any
                                    ' other progIDstr the slots stay empty, but maxx and min are
                                    ' still updated.
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        trassa(CInt(chmss(0)), 100, 0) = shape.Handle
                                        trassa(CInt(chmss(0)), 100, 1) = strokaObr1.Replace(chmss(0), "")
                                        trassa(CInt(chmss(0)), 100, 2) = chmss(0)
                                        trassa(CInt(chmss(0)), 100, 4) = atrt(7).TextString
                                        trassa(CInt(chmss(0)), 100, 5) = atrt(8).TextString
                                        trassa(CInt(chmss(0)), 100, 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                        trassa(CInt(chmss(0)), 100, 7) = atrt(9).TextString
                                        trassa(CInt(chmss(0)), 100, 8) = atrt
                                        trassa(CInt(chmss(0)), 100, 9) = dinamicbloc
                                        trassa(CInt(chmss(0)), 100, 11) = insertionpoint
                                    End If
                                    ' maxx and min track the first index, the row number.
                                    If CInt(chmss(0)) > maxx Then maxx = CInt(chmss(0))
                                    If CInt(chmss(0)) < min Then min = CInt(chmss(0))
                                End If

                            Else
                                ' Two or more numbers without "/", such as "ПК5-3", put the
                                ' support at trassa(5, 3, …), row 5 and column 3; numbers after
                                ' the second are ignored.
                                If Not strokaObr1$.Contains("/") Then
                                    If trassa(CInt(chmss(0)), CInt(chmss(1)), 0) <> Nothing Then
                                        ' The duplicate is recorded as the label from its first
                                        ' number on, made by replacing the text before that number
                                        ' with nothing, so "ПК5-3" gives "5-3". Replace removes
                                        ' every occurrence of that prefix, not only the leading
                                        ' one.
                                        Sovpadenie(sovp%) = If(strokaObr1$.IndexOf(chmss(0)) <> 0, strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), ""), strokaObr1$)
                                        sovp% += 1
                                    Else
                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 0) = shape.Handle
                                            ' Slot 1 holds the text before the first number ("ПК")
                                            ' and slot 2 the rest ("5-3"). When the label starts
                                            ' with its number, slot 1 is empty and slot 2 is the
                                            ' whole label. The other slots follow the
                                            ' single-number layout.
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 1) = strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0)))
                                            If strokaObr1$.IndexOf(chmss(0)) <> 0 Then
                                                trassa(CInt(chmss(0)), CInt(chmss(1)), 2) = strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), "")
                                            Else
                                                trassa(CInt(chmss(0)), CInt(chmss(1)), 2) = strokaObr1$
                                            End If
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 4) = atrt(7).TextString
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 5) = atrt(8).TextString
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 7) = atrt(9).TextString

                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 8) = atrt
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 9) = dinamicbloc
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 11) = insertionpoint
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 0) = shape.Handle
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 1) = strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0)))
                                            If strokaObr1$.IndexOf(chmss(0)) <> 0 Then
                                                trassa(CInt(chmss(0)), CInt(chmss(1)), 2) = strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), "")
                                            Else
                                                trassa(CInt(chmss(0)), CInt(chmss(1)), 2) = strokaObr1$
                                            End If
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 4) = atrt(7).TextString
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 5) = atrt(8).TextString
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 7) = atrt(9).TextString

                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 8) = atrt
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 9) = dinamicbloc
                                            trassa(CInt(chmss(0)), CInt(chmss(1)), 11) = insertionpoint
                                        End If
                                        ' The DISTANCE slot in column 100 of the row keeps the
                                        ' largest second number seen for that row. For "ПК5-3"
                                        ' then "ПК5-8", trassa(5, 100, DISTANCE) goes from "3" to
                                        ' "8", while a later "ПК5-2" leaves it at "8". Any
                                        ' conversion error here is swallowed, so the support stays
                                        ' stored.
                                        Try
                                            Dim rb As Integer = 1
                                            If trassa(CInt(chmss(0)), 100, DISTANCE) = Nothing Then
                                                rb = CInt(chmss(1))
                                                trassa(CInt(chmss(0)), 100, DISTANCE) = chmss(1)
                                            Else
                                                rb = CInt(trassa(CInt(chmss(0)), 100, DISTANCE))
                                                If rb < CInt(chmss(1)) Then
                                                    trassa(CInt(chmss(0)), 100, DISTANCE) = chmss(1)
                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try
                                        ' Rows are tracked by the first number, as for
                                        ' single-number labels.
                                        If CInt(chmss(0)) > maxx Then maxx = CInt(chmss(0))
                                        If CInt(chmss(0)) < min Then min = CInt(chmss(0))
                                    End If
                                Else

                                    ' With "/", as in "12/13", the support is keyed on the second
                                    ' number at trassa(13, 100, …), and a filled handle there
                                    ' marks a duplicate.
                                    If trassa(CInt(chmss(1)), 100, 0) <> Nothing Then
                                        Sovpadenie(sovp%) = If(strokaObr1$.IndexOf(chmss(0)) <> 0, strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), ""), strokaObr1$)
                                        sovp% += 1
                                    Else
                                        ' Slot 1 takes the text before the first number and slot 2
                                        ' the label from that number on, so "П12/13" stores "П"
                                        ' and "12/13".
                                        If progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(chmss(1)), 100, 0) = shape.Handle
                                            trassa(CInt(chmss(1)), 100, 1) = strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0)))
                                            If strokaObr1$.IndexOf(chmss(0)) <> 0 Then
                                                trassa(CInt(chmss(1)), 100, 2) = strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), "")
                                            Else
                                                trassa(CInt(chmss(1)), 100, 2) = strokaObr1$
                                            End If
                                            trassa(CInt(chmss(1)), 100, 4) = atrt(7).TextString
                                            trassa(CInt(chmss(1)), 100, 5) = atrt(8).TextString
                                            trassa(CInt(chmss(1)), 100, 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(chmss(1)), 100, 7) = atrt(9).TextString

                                            trassa(CInt(chmss(1)), 100, 8) = atrt
                                            trassa(CInt(chmss(1)), 100, 9) = dinamicbloc
                                            trassa(CInt(chmss(1)), 100, 11) = insertionpoint
                                        End If
                                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(chmss(1)), 100, 0) = shape.Handle
                                            trassa(CInt(chmss(1)), 100, 1) = strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0)))
                                            If strokaObr1$.IndexOf(chmss(0)) <> 0 Then
                                                trassa(CInt(chmss(1)), 100, 2) = strokaObr1$.Replace(strokaObr1$.Substring(0, strokaObr1$.IndexOf(chmss(0))), "")
                                            Else
                                                trassa(CInt(chmss(1)), 100, 2) = strokaObr1$
                                            End If
                                            trassa(CInt(chmss(1)), 100, 4) = atrt(7).TextString
                                            trassa(CInt(chmss(1)), 100, 5) = atrt(8).TextString
                                            trassa(CInt(chmss(1)), 100, 6) = If(atrt(1).TextString.ToString.Contains("\P"), atrt(1).TextString.ToString.Remove(0, atrt(1).TextString.ToString.IndexOf("\P") + 2), "")
                                            trassa(CInt(chmss(1)), 100, 7) = atrt(9).TextString

                                            trassa(CInt(chmss(1)), 100, 8) = atrt
                                            trassa(CInt(chmss(1)), 100, 9) = dinamicbloc
                                            trassa(CInt(chmss(1)), 100, 11) = insertionpoint
                                        End If


                                        ' maxx and min follow the second number here, matching the
                                        ' row used as the key.
                                        If CInt(chmss(1)) > maxx Then maxx = CInt(chmss(1))
                                        If CInt(chmss(1)) < min Then min = CInt(chmss(1))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception ends the whole scan, whether from COM access, a missing attribute or
            ' an index outside trassa. Items already stored stay in trassa, and maxx, min and
            ' Sovpadenie keep their updates.
            MsgBox("Не удалось прочитать опоры: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
End Class
